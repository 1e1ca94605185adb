/*
 * A client proxy for the AXL SOAP service at schema version 10.0. Each public method takes one
 * request object and passes it to the inherited SoapHttpClientProtocol.Invoke, then casts the
 * first element of the returned array to that operation's response type. Invoke serializes the
 * request as the single literal body element named in the parameter attribute, posts it with the
 * SOAPAction string from the method attribute, and reads back the reply element named in the
 * return attribute. Every outgoing request passes through the GetWebRequest override, which sets
 * it to HTTP/1.0. The class keeps no fields of its own, so the endpoint Url, credentials and
 * timeout live in the inherited protocol object and must be set by the caller before any call.
 */
#pragma warning disable 1591

namespace Unique.SwitchAPI.Cisco.APIProxy.Version10 {
    using System.Xml.Serialization;
    using System;
    using System.Web.Services.Protocols;
    using System.Web.Services;
    
    
    /// <summary>
    /// Derives from SoapHttpClientProtocol, which supplies Invoke, Url, Credentials and Timeout.
    /// Each method below is a thin synchronous wrapper: the calling thread blocks until the reply
    /// arrives, the inherited Timeout passes, or Invoke throws.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXLAPIService/")]
    public class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The constructor sets nothing, so a new instance has no usable endpoint until the caller
        /// assigns Url and whatever credentials the server needs. Nothing in this class reads
        /// configuration.
        /// </summary>
        public AXLAPIService() {
        }

        /// <summary>
        /// Invoke asks this method for a request object once per call, so the change made here
        /// applies to every operation in the class, reads and writes alike.
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri)
        {
            // The base builds the request for the current Url. The as-cast yields null for any
            // scheme that does not produce an HttpWebRequest, and the next line then throws
            // NullReferenceException, so Url must be http or https.
            System.Net.HttpWebRequest request = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            // Downgrades the request from the default HTTP/1.1 to HTTP/1.0. Features that need
            // 1.1, such as a chunked request body, are therefore not used by any operation here.
            request.ProtocolVersion = System.Net.HttpVersion.Version10;
            // Returns the same object it adjusted, and the base protocol then writes the SOAP
            // envelope into it. Returning a new request here would drop the version setting.
            return request;
        }

        /// <summary>
        /// The first argument is sent as the SOAPAction header. Literal with Bare means the request
        /// object itself becomes the one body element, with no wrapper named after the method and
        /// no SOAP encoding rules applied.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 doAuthenticateUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("doAuthenticateUserResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public DoAuthenticateUserRes doAuthenticateUser([System.Xml.Serialization.XmlElementAttribute("doAuthenticateUser", Namespace="http://www.cisco.com/AXL/API/10.0")] DoAuthenticateUserReq doAuthenticateUser1) {
            // This string must equal the C# method name, because Invoke looks up the method's SOAP
            // metadata by that name. Renaming the method alone breaks the call. The array holds
            // the single request argument in parameter order.
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            // With one return value and no out parameters, results has exactly one element: the
            // deserialized doAuthenticateUserResponse body. A SOAP fault never reaches this line,
            // because Invoke throws SoapException instead.
            return ((DoAuthenticateUserRes)(results[0]));
        }
        
        /// <summary>
        /// Same shape as doAuthenticateUser. The request object is serialized exactly as the caller
        /// filled it and goes to the server unchanged, and the executeSQLQueryResponse element is
        /// read into ExecuteSQLQueryRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 executeSQLQuery", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("executeSQLQueryResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ExecuteSQLQueryRes executeSQLQuery([System.Xml.Serialization.XmlElementAttribute("executeSQLQuery", Namespace="http://www.cisco.com/AXL/API/10.0")] ExecuteSQLQueryReq executeSQLQuery1) {
            // A null argument is passed straight on. This wrapper adds no null check or validation
            // of any kind, so any checking is the caller's or the server's.
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            return ((ExecuteSQLQueryRes)(results[0]));
        }
        
        /// <summary>
        /// This wrapper applies no paging or size limit. The whole reply is deserialized into one
        /// ListPhoneRes before the method returns, so a large reply is held in memory at once.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListPhoneRes listPhone([System.Xml.Serialization.XmlElementAttribute("listPhone", Namespace="http://www.cisco.com/AXL/API/10.0")] ListPhoneReq listPhone1) {
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            return ((ListPhoneRes)(results[0]));
        }
        
        /// <summary>
        /// Pairs with getLine further down. Each has its own request and response types, and
        /// neither shares a type with the phone operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLineResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListLineRes listLine([System.Xml.Serialization.XmlElementAttribute("listLine", Namespace="http://www.cisco.com/AXL/API/10.0")] ListLineReq listLine1) {
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            return ((ListLineRes)(results[0]));
        }
        
        /// <summary>
        /// A single-item read. The reply element getPhoneResponse must carry the 10.0 namespace
        /// named in the return attribute, or it will not map onto GetPhoneRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetPhoneRes getPhone([System.Xml.Serialization.XmlElementAttribute("getPhone", Namespace="http://www.cisco.com/AXL/API/10.0")] GetPhoneReq getPhone1) {
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            return ((GetPhoneRes)(results[0]));
        }
        
        /// <summary>
        /// Counterpart of listPhoneButtonTemplate below. The two are separate operations with
        /// distinct request types, response types and SOAPAction values.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/10.0")] GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// The SOAPAction prefix "CUCM:DB ver=10.0" is the same on every operation in the class;
        /// only the operation name after it changes. Moving to another schema version means editing
        /// each attribute and namespace together.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listDevicePool", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDevicePoolResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListDevicePoolRes listDevicePool([System.Xml.Serialization.XmlElementAttribute("listDevicePool", Namespace="http://www.cisco.com/AXL/API/10.0")] ListDevicePoolReq listDevicePool1) {
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }
        
        /// <summary>
        /// The parameter name listPhoneButtonTemplate1 never reaches the wire. The XmlElement
        /// attribute on it supplies the body element name listPhoneButtonTemplate.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/10.0")] ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }

        /// <summary>
        /// The reply is cast directly, not with as. If the results array held another type, the
        /// cast would throw InvalidCastException instead of returning null.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listDefaultDeviceProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile([System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Nothing is cached. Each call makes a new HTTP request through GetWebRequest, so repeated
        /// calls return the server's current data rather than an earlier copy.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listPhoneSecurityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile([System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }

        /// <summary>
        /// The first of eight operations whose reply is the shared StandardResponse type: addPhone,
        /// updatePhone, removePhone, updateLine, addLine, addCtiRoutePoint, removeCtiRoutePoint and
        /// updateCtiRoutePoint. The result type alone does not show which operation produced it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 addPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addPhoneResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse addPhone([System.Xml.Serialization.XmlElementAttribute("addPhone", Namespace="http://www.cisco.com/AXL/API/10.0")] AddPhoneReq addPhone1) {
            // The request object is sent once per call. Invoke does not retry, so if it throws on
            // a write like this one, the caller cannot tell from here whether the server applied
            // the change.
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Returns StandardResponse like addPhone but reads it from the updatePhoneResponse
        /// element. That element name in the return attribute is the only thing that tells the two
        /// replies apart.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 updatePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updatePhoneResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse updatePhone([System.Xml.Serialization.XmlElementAttribute("updatePhone", Namespace="http://www.cisco.com/AXL/API/10.0")] UpdatePhoneReq updatePhone1) {
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Takes NameAndGUIDRequest, a request type shared with removeCtiRoutePoint. The same
        /// object shape is sent under the removePhone element here and under removeCtiRoutePoint
        /// there.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 removePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removePhoneResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse removePhone([System.Xml.Serialization.XmlElementAttribute("removePhone", Namespace="http://www.cisco.com/AXL/API/10.0")] NameAndGUIDRequest removePhone1) {
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// A write on a line that also returns StandardResponse. The matching reads, getLine and
        /// listLine, have response types of their own.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 updateLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateLineResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse updateLine([System.Xml.Serialization.XmlElementAttribute("updateLine", Namespace="http://www.cisco.com/AXL/API/10.0")] UpdateLineReq updateLine1) {
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Invoke serializes with XmlSerializer, so ListLocationReq and ListLocationRes must stay
        /// types it can handle. It reads and writes only their public fields and properties.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listLocation", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLocationResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListLocationRes listLocation([System.Xml.Serialization.XmlElementAttribute("listLocation", Namespace="http://www.cisco.com/AXL/API/10.0")] ListLocationReq listLocation1) {
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }
        
        /// <summary>
        /// If the server answers with a SOAP fault, Invoke throws SoapException and the cast is
        /// never reached. Transport failures such as a refused connection surface as WebException
        /// instead.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getLineResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetLineRes getLine([System.Xml.Serialization.XmlElementAttribute("getLine", Namespace="http://www.cisco.com/AXL/API/10.0")] GetLineReq getLine1) {
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            return ((GetLineRes)(results[0]));
        }
        
        /// <summary>
        /// Each call builds a fresh argument array, and the wrapper keeps nothing between calls.
        /// Only state held by the inherited protocol object, such as Url and Timeout, carries from
        /// one call to the next.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listCommonDeviceConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfigResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig([System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfig", Namespace="http://www.cisco.com/AXL/API/10.0")] ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }
        
        /// <summary>
        /// The request element listSoftKeyTemplate and the reply element
        /// listSoftKeyTemplateResponse share the same 10.0 API namespace. Changing one without the
        /// other would make replies fail to map.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listSoftKeyTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplateResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate([System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplate", Namespace="http://www.cisco.com/AXL/API/10.0")] ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            return ((ListSoftKeyTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// The reply element name is the operation name plus "Response", the pattern every method
        /// in the class follows. Here it is listCommonPhoneConfigResponse, read into
        /// ListCommonPhoneConfigRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listCommonPhoneConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfigResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig([System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfig", Namespace="http://www.cisco.com/AXL/API/10.0")] ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }
        
        /// <summary>
        /// The method name, the Invoke string and the SOAPAction suffix all read listCss and must
        /// stay identical. The request type is ListCssReq, and the reply is read into ListCssRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listCss", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCssResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListCssRes listCss([System.Xml.Serialization.XmlElementAttribute("listCss", Namespace="http://www.cisco.com/AXL/API/10.0")] ListCssReq listCss1) {
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }

        /// <summary>
        /// Like the other list wrappers, it returns whatever ListAarGroupRes the serializer builds.
        /// An empty result is the server's answer, not something this method produces.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listAarGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listAarGroupResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListAarGroupRes listAarGroup([System.Xml.Serialization.XmlElementAttribute("listAarGroup", Namespace="http://www.cisco.com/AXL/API/10.0")] ListAarGroupReq listAarGroup1) {
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }
        
        /// <summary>
        /// The method blocks for as long as the server takes to answer, up to the inherited
        /// Timeout. Callers on a UI thread stall for that time, since the class exposes no
        /// asynchronous variant.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listUserResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListUserRes listUser([System.Xml.Serialization.XmlElementAttribute("listUser", Namespace="http://www.cisco.com/AXL/API/10.0")] ListUserReq listUser1) {
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }
        
        /// <summary>
        /// A one-request, one-reply mapping: ListPresenceGroupReq goes out as listPresenceGroup,
        /// and listPresenceGroupResponse comes back as ListPresenceGroupRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listPresenceGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPresenceGroupResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListPresenceGroupRes listPresenceGroup([System.Xml.Serialization.XmlElementAttribute("listPresenceGroup", Namespace="http://www.cisco.com/AXL/API/10.0")] ListPresenceGroupReq listPresenceGroup1) {
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }
        
        /// <summary>
        /// Bare parameter style requires exactly one parameter. Adding a second parameter to this
        /// or any other method here would no longer fit a single body element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listMlppDomain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMlppDomainResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListMlppDomainRes listMlppDomain([System.Xml.Serialization.XmlElementAttribute("listMlppDomain", Namespace="http://www.cisco.com/AXL/API/10.0")] ListMlppDomainReq listMlppDomain1) {
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }
        
        /// <summary>
        /// The reply for listDialPlan is taken from results[0]. The array has no other entries
        /// because the method declares no out or ref parameters.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listDialPlan", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDialPlanResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListDialPlanRes listDialPlan([System.Xml.Serialization.XmlElementAttribute("listDialPlan", Namespace="http://www.cisco.com/AXL/API/10.0")] ListDialPlanReq listDialPlan1) {
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }
        
        /// <summary>
        /// The list form of the route-partition operations. getRoutePartition further down reads a
        /// single partition, using separate request and response types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListRoutePartitionRes listRoutePartition([System.Xml.Serialization.XmlElementAttribute("listRoutePartition", Namespace="http://www.cisco.com/AXL/API/10.0")] ListRoutePartitionReq listRoutePartition1) {
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }
        
        /// <summary>
        /// The SOAPAction header carries "CUCM:DB ver=10.0 listVoiceMailProfile" exactly as
        /// written. A typo in this string changes only the header, not the body element, so the two
        /// can drift apart unnoticed.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listVoiceMailProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListVoiceMailProfileRes listVoiceMailProfile([System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] ListVoiceMailProfileReq listVoiceMailProfile1) {
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            return ((ListVoiceMailProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Follows the same pattern as the other list operations. The request is serialized as
        /// listMohAudioSource, and the reply is cast to ListMohAudioSourceRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listMohAudioSource", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMohAudioSourceResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListMohAudioSourceRes listMohAudioSource([System.Xml.Serialization.XmlElementAttribute("listMohAudioSource", Namespace="http://www.cisco.com/AXL/API/10.0")] ListMohAudioSourceReq listMohAudioSource1) {
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }
        
        /// <summary>
        /// Adds a line and returns StandardResponse. Reads of the new line go through getLine or
        /// listLine, which are separate calls with their own types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 addLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addLineResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse addLine([System.Xml.Serialization.XmlElementAttribute("addLine", Namespace="http://www.cisco.com/AXL/API/10.0")] AddLineReq addLine1) {
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Each call here is independent. The class offers no batching, so listing call pickup
        /// groups for many filters takes one round trip per request object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listCallPickupGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCallPickupGroupResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListCallPickupGroupRes listCallPickupGroup([System.Xml.Serialization.XmlElementAttribute("listCallPickupGroup", Namespace="http://www.cisco.com/AXL/API/10.0")] ListCallPickupGroupReq listCallPickupGroup1) {
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }
        
        /// <summary>
        /// The same HTTP/1.0 request setup from GetWebRequest applies to this call, as it does to
        /// every other operation in the class.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listIpPhoneServices", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIpPhoneServicesResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListIpPhoneServicesRes listIpPhoneServices([System.Xml.Serialization.XmlElementAttribute("listIpPhoneServices", Namespace="http://www.cisco.com/AXL/API/10.0")] ListIpPhoneServicesReq listIpPhoneServices1) {
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }
        
        /// <summary>
        /// The single-item read for recording profiles. It pairs with listRecordingProfile just
        /// below, and the two use distinct request and response types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetRecordingProfileRes getRecordingProfile([System.Xml.Serialization.XmlElementAttribute("getRecordingProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] GetRecordingProfileReq getRecordingProfile1) {
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }

        /// <summary>
        /// The list counterpart of getRecordingProfile. The reply element
        /// listRecordingProfileResponse is deserialized whole before the cast.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListRecordingProfileRes listRecordingProfile([System.Xml.Serialization.XmlElementAttribute("listRecordingProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] ListRecordingProfileReq listRecordingProfile1) {
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }

        /// <summary>
        /// List form of the directed call park operations. The single-item read,
        /// getDirectedCallPark, follows immediately after it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListDirectedCallParkRes listDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("listDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/10.0")] ListDirectedCallParkReq listDirectedCallPark1) {
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }

        /// <summary>
        /// Sends GetDirectedCallParkReq under the getDirectedCallPark element, and casts the first
        /// result to GetDirectedCallParkRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetDirectedCallParkRes getDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("getDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/10.0")] GetDirectedCallParkReq getDirectedCallPark1) {
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }

        /// <summary>
        /// Single-item read matching listRoutePartition above. If no item matches, the server's
        /// reply or fault decides the outcome; this method adds no handling of its own.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetRoutePartitionRes getRoutePartition([System.Xml.Serialization.XmlElementAttribute("getRoutePartition", Namespace="http://www.cisco.com/AXL/API/10.0")] GetRoutePartitionReq getRoutePartition1) {
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }

        /// <summary>
        /// The element name listIvrUserLocale comes from the parameter attribute, not from the C#
        /// parameter name listIvrUserLocale1.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listIvrUserLocale", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIvrUserLocaleResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListIvrUserLocaleRes listIvrUserLocale([System.Xml.Serialization.XmlElementAttribute("listIvrUserLocale", Namespace="http://www.cisco.com/AXL/API/10.0")] ListIvrUserLocaleReq listIvrUserLocale1) {
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }

        /// <summary>
        /// Like every wrapper here, this method does not inspect the reply. Any field of
        /// ListChangeRes left empty by the server stays empty in the returned object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listChange", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listChangeResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListChangeRes listChange([System.Xml.Serialization.XmlElementAttribute("listChange", Namespace="http://www.cisco.com/AXL/API/10.0")] ListChangeReq listChange1) {
            object[] results = this.Invoke("listChange", new object[] {
                        listChange1});
            return ((ListChangeRes)(results[0]));
        }

        /// <summary>
        /// The reply element name listMobilityProfileResponse and the 10.0 namespace in the return
        /// attribute must match what the server sends for the cast to receive a filled object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listMobilityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMobilityProfileResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListMobilityProfileRes listMobilityProfile([System.Xml.Serialization.XmlElementAttribute("listMobilityProfile", Namespace="http://www.cisco.com/AXL/API/10.0")] ListMobilityProfileReq listMobilityProfile1) {
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobilityProfile1});
            return ((ListMobilityProfileRes)(results[0]));
        }

        /// <summary>
        /// Starts the CTI route point group: add, get, list, remove and update. Of these, the add,
        /// remove and update calls return StandardResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 addCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse addCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("addCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/10.0")] AddCtiRoutePointReq addCtiRoutePoint1) {
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            // The cast to StandardResponse here is the same one used by the other write
            // operations. The returned object carries no marker of which operation it answers.
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// The only CTI route point operation that reads a single item. It returns the dedicated
        /// GetCtiRoutePointRes rather than the shared StandardResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetCtiRoutePointRes getCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("getCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/10.0")] GetCtiRoutePointReq getCtiRoutePoint1) {
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }

        /// <summary>
        /// List form for CTI route points. It is serialized and read exactly like the other list
        /// operations, with its own request and response types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 listCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public ListCtiRoutePointRes listCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("listCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/10.0")] ListCtiRoutePointReq listCtiRoutePoint1) {
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }

        /// <summary>
        /// Reuses NameAndGUIDRequest from removePhone. The same request object shape can be passed
        /// here, but it is sent under the removeCtiRoutePoint element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 removeCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse removeCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/10.0")] NameAndGUIDRequest removeCtiRoutePoint1) {
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// The last write operation in the class, returning StandardResponse from the
        /// updateCtiRoutePointResponse element.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 updateCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public StandardResponse updateCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/10.0")] UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// The only gateway operation here. It maps GetGatewayReq to the getGateway element and the
        /// getGatewayResponse reply to GetGatewayRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=10.0 getGateway", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getGatewayResponse", Namespace="http://www.cisco.com/AXL/API/10.0")]
        public GetGatewayRes getGateway([System.Xml.Serialization.XmlElementAttribute("getGateway", Namespace="http://www.cisco.com/AXL/API/10.0")] GetGatewayReq getGateway1) {
            // Like every other wrapper, this one passes its single argument to Invoke under the
            // method's own name. That name lookup ties the string to the C# method declared here.
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            return ((GetGatewayRes)(results[0]));
        }
    }
}

#pragma warning restore 1591
