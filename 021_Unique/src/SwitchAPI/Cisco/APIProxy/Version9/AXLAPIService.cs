/*
 * A SOAP client proxy for version 9.0 of a remote configuration service, with one typed method for
 * each remote operation that this program uses. Every method follows the same path: it hands its
 * request object to the inherited Invoke, which serializes it as the literal, bare body element in
 * the 9.0 namespace. Invoke posts it with the SOAPAction string from the method's attribute, then
 * reads the reply element back into an object array whose first slot is cast to the method's
 * return type. Each request goes through the GetWebRequest override, so every operation is sent as
 * HTTP/1.0. The instance's Url, timeout and credentials, as set by the caller, apply to every
 * call.
 */
using System;
using System.ComponentModel;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;
namespace Unique.SwitchAPI.Cisco.APIProxy.Version9
{
    /// <summary>
    /// The binding name and namespace tie this class to the binding it was generated from.
    /// SoapHttpClientProtocol reads them, together with the per-method attributes, when it builds
    /// the message layout for each call.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXLAPIService/")]
    public class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        /// <summary>
        /// No endpoint is set here, so a caller must assign the inherited Url property before the
        /// first operation is invoked; any credentials are likewise left to the caller.
        /// </summary>
        public AXLAPIService() : base() { }
        /// <summary>
        /// Invoke asks this override for the request object on every call, so the change made here
        /// reaches every operation in the class without any per-method code.
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(Uri uri) {
            // The base class builds the request with the Url, timeout and credentials already set
            // on this instance; only the protocol version is changed afterwards.
            var HttpRequest = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            // This lowers the request from the default HTTP/1.1 to HTTP/1.0 for every SOAP call
            // made through this proxy, including posts with large request bodies.
            HttpRequest.ProtocolVersion = System.Net.HttpVersion.Version10;
            // The same request object is returned, so Invoke continues with it as if the base
            // implementation had produced it directly.
            return HttpRequest;
        }
        
        /// <summary>
        /// The first argument becomes the SOAPAction header; Literal with Bare means the request
        /// object is written directly as the body's single element, not wrapped in an element named
        /// after the method.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 doAuthenticateUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("doAuthenticateUserResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public DoAuthenticateUserRes doAuthenticateUser([System.Xml.Serialization.XmlElementAttribute("doAuthenticateUser", Namespace="http://www.cisco.com/AXL/API/9.0")] DoAuthenticateUserReq doAuthenticateUser1) {
            // Invoke looks up this operation by the method name string, so it has to match the C#
            // method name; a SOAP fault from the server surfaces as an exception here rather than
            // as a return value.
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            // With a bare, single-part response the deserialized body element is the only entry in
            // the results array, so index 0 holds the whole reply.
            return ((DoAuthenticateUserRes)(results[0]));
        }
        
        /// <summary>
        /// The SQL text travels inside the ExecuteSQLQueryReq object and is passed through
        /// unchanged; whatever the server returns is read back as an ExecuteSQLQueryRes under the
        /// executeSQLQueryResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 executeSQLQuery", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("executeSQLQueryResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ExecuteSQLQueryRes executeSQLQuery([System.Xml.Serialization.XmlElementAttribute("executeSQLQuery", Namespace="http://www.cisco.com/AXL/API/9.0")] ExecuteSQLQueryReq executeSQLQuery1) {
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            return ((ExecuteSQLQueryRes)(results[0]));
        }
        
        /// <summary>
        /// The listPhone request object carries whatever filter the caller placed in it; the
        /// matching phones come back inside ListPhoneRes, read from the listPhoneResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListPhoneRes listPhone([System.Xml.Serialization.XmlElementAttribute("listPhone", Namespace="http://www.cisco.com/AXL/API/9.0")] ListPhoneReq listPhone1) {
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            return ((ListPhoneRes)(results[0]));
        }

        /// <summary>
        /// The line listing follows the same pattern as the phone listing: the request object is
        /// sent as the listLine element and the listLineResponse element is cast to ListLineRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLineResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListLineRes listLine([System.Xml.Serialization.XmlElementAttribute("listLine", Namespace="http://www.cisco.com/AXL/API/9.0")] ListLineReq listLine1) {
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            return ((ListLineRes)(results[0]));
        }
        
        /// <summary>
        /// A single-phone lookup: the identifying fields live in GetPhoneReq, and the server's
        /// answer is read into GetPhoneRes after Invoke deserializes the getPhoneResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetPhoneRes getPhone([System.Xml.Serialization.XmlElementAttribute("getPhone", Namespace="http://www.cisco.com/AXL/API/9.0")] GetPhoneReq getPhone1) {
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            return ((GetPhoneRes)(results[0]));
        }

        /// <summary>
        /// Fetches one button template; the key is whatever the caller set in
        /// GetPhoneButtonTemplateReq, and the reply element getPhoneButtonTemplateResponse becomes
        /// a GetPhoneButtonTemplateRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/9.0")] GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// Lists device pools; the SOAPAction, request element name and response element name all
        /// carry the same operation name, and a mismatch in any of them would keep the call from
        /// being routed or read back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listDevicePool", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDevicePoolResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListDevicePoolRes listDevicePool([System.Xml.Serialization.XmlElementAttribute("listDevicePool", Namespace="http://www.cisco.com/AXL/API/9.0")] ListDevicePoolReq listDevicePool1) {
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }
        
        /// <summary>
        /// The list counterpart of getPhoneButtonTemplate: the filter goes out in
        /// ListPhoneButtonTemplateReq and all matches come back together in one
        /// ListPhoneButtonTemplateRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/9.0")] ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// Sends the listDefaultDeviceProfile element and casts the deserialized reply; no paging
        /// or retry happens in this method, so one call yields exactly one server round trip.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listDefaultDeviceProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile([System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Lists phone security profiles through the shared Invoke path; an HTTP error or SOAP
        /// fault propagates to the caller unchanged, since nothing here catches it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listPhoneSecurityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile([System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Write operations such as this one return the shared StandardResponse type rather than an
        /// operation-specific one, so the caller knows which kind of change it made only from the
        /// method it called.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 addPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addPhoneResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse addPhone([System.Xml.Serialization.XmlElementAttribute("addPhone", Namespace="http://www.cisco.com/AXL/API/9.0")] AddPhoneReq addPhone1) {
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Updates an existing phone; the reply element is updatePhoneResponse, but it is read into
        /// the same StandardResponse type used by addPhone and removePhone.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 updatePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updatePhoneResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse updatePhone([System.Xml.Serialization.XmlElementAttribute("updatePhone", Namespace="http://www.cisco.com/AXL/API/9.0")] UpdatePhoneReq updatePhone1) {
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Removal takes the shared NameAndGUIDRequest type also used by removeCtiRoutePoint, so
        /// the same request class is serialized under whichever element name the parameter
        /// attribute gives, here removePhone.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 removePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removePhoneResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse removePhone([System.Xml.Serialization.XmlElementAttribute("removePhone", Namespace="http://www.cisco.com/AXL/API/9.0")] NameAndGUIDRequest removePhone1) {
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Changes an existing line; like the other update and add calls it yields a
        /// StandardResponse, deserialized from the updateLineResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 updateLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateLineResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse updateLine([System.Xml.Serialization.XmlElementAttribute("updateLine", Namespace="http://www.cisco.com/AXL/API/9.0")] UpdateLineReq updateLine1) {
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Lists locations; the ListLocationReq object is written as the listLocation element and
        /// the server's listLocationResponse element is cast to ListLocationRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listLocation", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLocationResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListLocationRes listLocation([System.Xml.Serialization.XmlElementAttribute("listLocation", Namespace="http://www.cisco.com/AXL/API/9.0")] ListLocationReq listLocation1) {
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }
        
        /// <summary>
        /// Single-line lookup, the read counterpart of addLine and updateLine; the reply arrives as
        /// a GetLineRes built from the getLineResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getLineResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetLineRes getLine([System.Xml.Serialization.XmlElementAttribute("getLine", Namespace="http://www.cisco.com/AXL/API/9.0")] GetLineReq getLine1) {
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            return ((GetLineRes)(results[0]));
        }
        
        /// <summary>
        /// Lists common device configurations through the same bare, literal message layout; the
        /// whole reply is the single object returned in the results array.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listCommonDeviceConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfigResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig([System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfig", Namespace="http://www.cisco.com/AXL/API/9.0")] ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }
        
        /// <summary>
        /// Lists soft key templates; the return attribute names listSoftKeyTemplateResponse in the
        /// 9.0 namespace, and the reply is read into ListSoftKeyTemplateRes only when the server
        /// answers with that element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listSoftKeyTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplateResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate([System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplate", Namespace="http://www.cisco.com/AXL/API/9.0")] ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            return ((ListSoftKeyTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// Lists common phone configurations; the request and reply types are specific to this
        /// operation and are not shared with listCommonDeviceConfig.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listCommonPhoneConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfigResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig([System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfig", Namespace="http://www.cisco.com/AXL/API/9.0")] ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }
        
        /// <summary>
        /// Sends the listCss element built from ListCssReq and returns the deserialized ListCssRes;
        /// the name is used as it stands in every attribute.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listCss", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCssResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListCssRes listCss([System.Xml.Serialization.XmlElementAttribute("listCss", Namespace="http://www.cisco.com/AXL/API/9.0")] ListCssReq listCss1) {
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }
        
        /// <summary>
        /// Sends the listAarGroup element and returns the ListAarGroupRes read from
        /// listAarGroupResponse, following the same single-round-trip path as the other list calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listAarGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listAarGroupResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListAarGroupRes listAarGroup([System.Xml.Serialization.XmlElementAttribute("listAarGroup", Namespace="http://www.cisco.com/AXL/API/9.0")] ListAarGroupReq listAarGroup1) {
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }
        
        /// <summary>
        /// Lists users; the caller's filter fields in ListUserReq become the child elements of the
        /// listUser body element, and the reply is cast to ListUserRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listUserResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListUserRes listUser([System.Xml.Serialization.XmlElementAttribute("listUser", Namespace="http://www.cisco.com/AXL/API/9.0")] ListUserReq listUser1) {
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }
        
        /// <summary>
        /// Lists presence groups; the SOAPAction string here differs from the others only in the
        /// operation name after the common version prefix.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listPresenceGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPresenceGroupResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListPresenceGroupRes listPresenceGroup([System.Xml.Serialization.XmlElementAttribute("listPresenceGroup", Namespace="http://www.cisco.com/AXL/API/9.0")] ListPresenceGroupReq listPresenceGroup1) {
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }
        
        /// <summary>
        /// Sends the listMlppDomain element and returns the ListMlppDomainRes read from the
        /// listMlppDomainResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listMlppDomain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMlppDomainResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListMlppDomainRes listMlppDomain([System.Xml.Serialization.XmlElementAttribute("listMlppDomain", Namespace="http://www.cisco.com/AXL/API/9.0")] ListMlppDomainReq listMlppDomain1) {
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }
        
        /// <summary>
        /// Lists dial plans; as with every list operation here, the result object is returned as
        /// deserialized, with no further filtering or sorting on the client side.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listDialPlan", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDialPlanResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListDialPlanRes listDialPlan([System.Xml.Serialization.XmlElementAttribute("listDialPlan", Namespace="http://www.cisco.com/AXL/API/9.0")] ListDialPlanReq listDialPlan1) {
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }
        
        /// <summary>
        /// The list form of getRoutePartition: many partitions come back in one
        /// ListRoutePartitionRes instead of a single GetRoutePartitionRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListRoutePartitionRes listRoutePartition([System.Xml.Serialization.XmlElementAttribute("listRoutePartition", Namespace="http://www.cisco.com/AXL/API/9.0")] ListRoutePartitionReq listRoutePartition1) {
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }
        
        /// <summary>
        /// Lists voice mail profiles; a failed HTTP exchange raises from Invoke before the cast, so
        /// this method never returns a partly filled result.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listVoiceMailProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListVoiceMailProfileRes listVoiceMailProfile([System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] ListVoiceMailProfileReq listVoiceMailProfile1) {
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            return ((ListVoiceMailProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Sends the listMohAudioSource element and casts the reply element
        /// listMohAudioSourceResponse to ListMohAudioSourceRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listMohAudioSource", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMohAudioSourceResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListMohAudioSourceRes listMohAudioSource([System.Xml.Serialization.XmlElementAttribute("listMohAudioSource", Namespace="http://www.cisco.com/AXL/API/9.0")] ListMohAudioSourceReq listMohAudioSource1) {
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }
        
        /// <summary>
        /// Creates a line; its reply shares the StandardResponse type with addPhone and
        /// addCtiRoutePoint, read from the addLineResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 addLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addLineResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse addLine([System.Xml.Serialization.XmlElementAttribute("addLine", Namespace="http://www.cisco.com/AXL/API/9.0")] AddLineReq addLine1) {
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Lists call pickup groups through the shared Invoke path; the request object is
        /// serialized exactly as the caller built it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listCallPickupGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCallPickupGroupResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListCallPickupGroupRes listCallPickupGroup([System.Xml.Serialization.XmlElementAttribute("listCallPickupGroup", Namespace="http://www.cisco.com/AXL/API/9.0")] ListCallPickupGroupReq listCallPickupGroup1) {
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }
        
        /// <summary>
        /// Lists IP phone services; the operation name listIpPhoneServices is repeated in the
        /// SOAPAction, the Invoke argument and both element names.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listIpPhoneServices", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIpPhoneServicesResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListIpPhoneServicesRes listIpPhoneServices([System.Xml.Serialization.XmlElementAttribute("listIpPhoneServices", Namespace="http://www.cisco.com/AXL/API/9.0")] ListIpPhoneServicesReq listIpPhoneServices1) {
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }
        
        /// <summary>
        /// Reads one recording profile; the key fields are carried in GetRecordingProfileRequest's
        /// counterpart GetRecordingProfileReq and the reply becomes a GetRecordingProfileRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetRecordingProfileRes getRecordingProfile([System.Xml.Serialization.XmlElementAttribute("getRecordingProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] GetRecordingProfileReq getRecordingProfile1) {
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }
        
        /// <summary>
        /// The list counterpart of getRecordingProfile; all matching profiles arrive in one
        /// ListRecordingProfileRes from a single request.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListRecordingProfileRes listRecordingProfile([System.Xml.Serialization.XmlElementAttribute("listRecordingProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] ListRecordingProfileReq listRecordingProfile1) {
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Lists directed call park entries; the listDirectedCallPark element is sent and the
        /// listDirectedCallParkResponse element is read back.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListDirectedCallParkRes listDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("listDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/9.0")] ListDirectedCallParkReq listDirectedCallPark1) {
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }
        
        /// <summary>
        /// Single lookup for a directed call park entry, pairing with listDirectedCallPark above;
        /// the reply is cast to GetDirectedCallParkRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetDirectedCallParkRes getDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("getDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/9.0")] GetDirectedCallParkReq getDirectedCallPark1) {
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }
        
        /// <summary>
        /// Reads one route partition by the fields set in GetRoutePartitionReq; the response
        /// element getRoutePartitionResponse becomes a GetRoutePartitionRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetRoutePartitionRes getRoutePartition([System.Xml.Serialization.XmlElementAttribute("getRoutePartition", Namespace="http://www.cisco.com/AXL/API/9.0")] GetRoutePartitionReq getRoutePartition1) {
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }
        
        /// <summary>
        /// Lists IVR user locales; as with the other operations, the 9.0 namespace on both elements
        /// has to match the server's schema for the reply to be read into ListIvrUserLocaleRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listIvrUserLocale", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIvrUserLocaleResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListIvrUserLocaleRes listIvrUserLocale([System.Xml.Serialization.XmlElementAttribute("listIvrUserLocale", Namespace="http://www.cisco.com/AXL/API/9.0")] ListIvrUserLocaleReq listIvrUserLocale1) {
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }

        public ListChangeRes listChange(ListChangeReq listChange1)
        {
            return null;
        }

        /// <summary>
        /// Lists mobility profiles; the request goes out as the listMobilityProfile element and the
        /// reply is cast to ListMobilityProfileRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listMobilityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMobilityProfileResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListMobilityProfileRes listMobilityProfile([System.Xml.Serialization.XmlElementAttribute("listMobilityProfile", Namespace="http://www.cisco.com/AXL/API/9.0")] ListMobilityProfileReq listMobilityProfile1) {
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobilityProfile1});
            return ((ListMobilityProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Creates a CTI route point; the reply shares the StandardResponse type with the other
        /// add, update and remove operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 addCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse addCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("addCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/9.0")] AddCtiRoutePointReq addCtiRoutePoint1) {
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Reads one CTI route point, whose fields arrive in GetCtiRoutePointRes after Invoke
        /// deserializes the getCtiRoutePointResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetCtiRoutePointRes getCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("getCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/9.0")] GetCtiRoutePointReq getCtiRoutePoint1) {
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }
        
        /// <summary>
        /// Lists CTI route points matching the filter in ListCtiRoutePointReq; all matches arrive
        /// in a single ListCtiRoutePointRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 listCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public ListCtiRoutePointRes listCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("listCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/9.0")] ListCtiRoutePointReq listCtiRoutePoint1) {
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }
        
        /// <summary>
        /// Removes a CTI route point using the same NameAndGUIDRequest type as removePhone; only
        /// the body element name, removeCtiRoutePoint, tells the server which kind of object to
        /// remove.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 removeCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse removeCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/9.0")] NameAndGUIDRequest removeCtiRoutePoint1) {
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Updates a CTI route point; the reply element updateCtiRoutePointResponse is read into a
        /// StandardResponse, like the other write calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 updateCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public StandardResponse updateCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/9.0")] UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Reads one gateway; GetGatewayReq is written as the getGateway element and the
        /// getGatewayResponse element is cast to GetGatewayRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=9.0 getGateway", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getGatewayResponse", Namespace="http://www.cisco.com/AXL/API/9.0")]
        public GetGatewayRes getGateway([System.Xml.Serialization.XmlElementAttribute("getGateway", Namespace="http://www.cisco.com/AXL/API/9.0")] GetGatewayReq getGateway1) {
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            return ((GetGatewayRes)(results[0]));
        }
    }
}
