/*
 * Typed SOAP client for a remote configuration service. Each public method takes one request
 * object, hands it to the inherited Invoke, and casts the first returned value to the matching
 * response type. Invoke serializes the argument as a single literal body element named by the
 * parameter's XmlElement attribute, posts it with the SOAPAction text from the method's
 * SoapDocumentMethod attribute, and deserializes the reply element named by the return attribute.
 * Every request passes through the GetWebRequest override, so all calls go out as HTTP/1.0. Url,
 * Credentials and Timeout live in inherited state shared by all calls, and the constructor sets
 * none of them, so Url must be assigned before the first call.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy.Version11 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.Web.Services.WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXLAPIService/")]
    public class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <remarks/>
        public AXLAPIService() {
        }
        
        /// <remarks/>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri) {
            // Invoke calls this once per operation. The base class builds the request for the
            // current Url and applies the inherited settings such as Credentials and Timeout. The
            // as-cast expects an HTTP request, which is what the base creates for http and https
            // addresses.
            System.Net.HttpWebRequest request = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            // Setting the version here covers every operation at once, because no method in the
            // class builds its own request. With HTTP/1.0 the framework does not use the Expect:
            // 100-continue handshake it applies to HTTP/1.1 POSTs.
            request.ProtocolVersion = System.Net.HttpVersion.Version10;
            // Returns the same object the base created, changed only in its protocol version, so
            // the headers, credentials and timeout the base already set on it are kept.
            return request;
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 doAuthenticateUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("doAuthenticateUserResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public DoAuthenticateUserRes doAuthenticateUser([System.Xml.Serialization.XmlElementAttribute("doAuthenticateUser", Namespace="http://www.cisco.com/AXL/API/11.0")] DoAuthenticateUserReq doAuthenticateUser1) {
            // The string must equal this method's own C# name. Invoke uses it to find the method's
            // SOAP attributes by reflection, so renaming doAuthenticateUser without changing the
            // string makes every call fail before anything is sent.
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            // With Bare style and no out or ref parameters, Invoke returns a one-item array
            // holding the deserialized doAuthenticateUserResponse element, so index 0 is the whole
            // answer.
            return ((DoAuthenticateUserRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 executeSQLQuery", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("executeSQLQueryResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ExecuteSQLQueryRes executeSQLQuery([System.Xml.Serialization.XmlElementAttribute("executeSQLQuery", Namespace="http://www.cisco.com/AXL/API/11.0")] ExecuteSQLQueryReq executeSQLQuery1) {
            // The request travels as the executeSQLQuery element in the API namespace. With
            // Literal use the serializer writes no SOAP encoding type attributes, so the wire
            // shape follows the XML serialization of ExecuteSQLQueryReq alone.
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            // If the server answers with a SOAP fault, Invoke throws SoapException and this cast
            // is never reached. Otherwise the value is already an ExecuteSQLQueryRes, because the
            // serializer built it from the declared return type.
            return ((ExecuteSQLQueryRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListPhoneRes listPhone([System.Xml.Serialization.XmlElementAttribute("listPhone", Namespace="http://www.cisco.com/AXL/API/11.0")] ListPhoneReq listPhone1) {
            // The call is synchronous. The thread blocks until the listPhone reply arrives or the
            // inherited Timeout expires, and on timeout a WebException is thrown instead of a
            // result.
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            // Only the element named listPhoneResponse in the API namespace is mapped to
            // ListPhoneRes. The reader matches that name and namespace exactly.
            return ((ListPhoneRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLineResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListLineRes listLine([System.Xml.Serialization.XmlElementAttribute("listLine", Namespace="http://www.cisco.com/AXL/API/11.0")] ListLineReq listLine1) {
            // The order of items in this array must match the method's parameter list, which here
            // is just the listLine request.
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            // The SOAPAction header for this call comes from the attribute text above the method,
            // not from the listLine string passed to Invoke, so the two are set independently.
            return ((ListLineRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetPhoneRes getPhone([System.Xml.Serialization.XmlElementAttribute("getPhone", Namespace="http://www.cisco.com/AXL/API/11.0")] GetPhoneReq getPhone1) {
            // Sends GetPhoneReq as the getPhone element. It uses the Url, Credentials and proxy
            // settings in effect at this moment, so changing them between calls affects only later
            // calls.
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            // The getPhoneResponse element is read into GetPhoneRes. By default the XmlSerializer
            // skips elements and attributes it does not recognize, so extra data in the reply does
            // not cause an error here.
            return ((GetPhoneRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/11.0")] GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            // Posts the getPhoneButtonTemplate element with its own SOAPAction text. The envelope
            // and HTTP headers are written by the base class, and this method adds no SOAP
            // headers.
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listDevicePool", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDevicePoolResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListDevicePoolRes listDevicePool([System.Xml.Serialization.XmlElementAttribute("listDevicePool", Namespace="http://www.cisco.com/AXL/API/11.0")] ListDevicePoolReq listDevicePool1) {
            // HTTP-level failures surface from Invoke as exceptions rather than as an empty
            // result. A refused connection gives a WebException, and a reply that is not SOAP XML
            // gives an InvalidOperationException about the content type, so listDevicePool callers
            // must handle both.
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/11.0")] ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            // Compare getPhoneButtonTemplate: both operations deal with button templates but use
            // distinct request and response types. A ListPhoneButtonTemplateReq therefore cannot
            // be passed to the get operation, or the reverse.
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listDefaultDeviceProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile([System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            // Sent as the listDefaultDeviceProfile element. The reply is read only from
            // listDefaultDeviceProfileResponse, as named in the return attribute.
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listPhoneSecurityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile([System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            // The request element is qualified by the API namespace from the parameter attribute.
            // That namespace differs from the binding namespace declared on the class, and only
            // the former appears on the body elements.
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 addPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addPhoneResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse addPhone([System.Xml.Serialization.XmlElementAttribute("addPhone", Namespace="http://www.cisco.com/AXL/API/11.0")] AddPhoneReq addPhone1) {
            // addPhone returns StandardResponse, the result type shared by every add, update and
            // remove operation in this class, so callers can handle all write results the same
            // way.
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            // A normal return means the server sent a non-fault addPhoneResponse. Faults never
            // reach this cast, because Invoke throws first.
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 updatePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updatePhoneResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse updatePhone([System.Xml.Serialization.XmlElementAttribute("updatePhone", Namespace="http://www.cisco.com/AXL/API/11.0")] UpdatePhoneReq updatePhone1) {
            // UpdatePhoneReq is sent under the updatePhone element, and the outcome is read from
            // updatePhoneResponse into the same StandardResponse type that addPhone returns. Only
            // the element names tell the two replies apart on the wire.
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 removePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removePhoneResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse removePhone([System.Xml.Serialization.XmlElementAttribute("removePhone", Namespace="http://www.cisco.com/AXL/API/11.0")] NameAndGUIDRequest removePhone1) {
            // removePhone takes the generic NameAndGUIDRequest rather than a phone-specific type.
            // removeCtiRoutePoint takes the same type, so the element name and SOAPAction are all
            // that tell the two deletions apart.
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            // The result is the shared StandardResponse, so nothing in the returned type shows
            // that a phone, rather than some other object, was removed.
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 updateLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateLineResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse updateLine([System.Xml.Serialization.XmlElementAttribute("updateLine", Namespace="http://www.cisco.com/AXL/API/11.0")] UpdateLineReq updateLine1) {
            // Sends UpdateLineReq as the updateLine element. Because Invoke runs synchronously and
            // throws on faults, reaching the return means the server sent a non-fault
            // updateLineResponse.
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listLocation", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLocationResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListLocationRes listLocation([System.Xml.Serialization.XmlElementAttribute("listLocation", Namespace="http://www.cisco.com/AXL/API/11.0")] ListLocationReq listLocation1) {
            // Each call creates its own HttpWebRequest through GetWebRequest, so the HTTP/1.0
            // setting is applied to listLocation just as to every other operation.
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getLineResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetLineRes getLine([System.Xml.Serialization.XmlElementAttribute("getLine", Namespace="http://www.cisco.com/AXL/API/11.0")] GetLineReq getLine1) {
            // getLine pairs with listLine the same way getPhone pairs with listPhone: each has
            // separate request and response types, mapped to their own element names.
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            // GetLineRes and ListLineRes are unrelated types here, so a result from one operation
            // cannot be cast to the other.
            return ((GetLineRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listCommonDeviceConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfigResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig([System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfig", Namespace="http://www.cisco.com/AXL/API/11.0")] ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            // Invoke takes the wire name listCommonDeviceConfig from the parameter's XmlElement
            // attribute. The C# parameter name itself is never written, so renaming the parameter
            // does not change the request.
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listSoftKeyTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplateResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate([System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplate", Namespace="http://www.cisco.com/AXL/API/11.0")] ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            // Any exception from Invoke propagates unchanged, including SoapException for a server
            // fault, because this method has no try block.
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            // The cast target matches the declared return type, so the cast succeeds whenever
            // Invoke returns normally.
            return ((ListSoftKeyTemplateRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listCommonPhoneConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfigResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig([System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfig", Namespace="http://www.cisco.com/AXL/API/11.0")] ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            // The response element name listCommonPhoneConfigResponse comes from the return
            // attribute. Renaming ListCommonPhoneConfigRes in C# would not change which element is
            // read.
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listCss", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCssResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListCssRes listCss([System.Xml.Serialization.XmlElementAttribute("listCss", Namespace="http://www.cisco.com/AXL/API/11.0")] ListCssReq listCss1) {
            // Posts the listCss element to the single inherited Url. Every operation targets that
            // same endpoint unless Url is changed between calls.
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listAarGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listAarGroupResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListAarGroupRes listAarGroup([System.Xml.Serialization.XmlElementAttribute("listAarGroup", Namespace="http://www.cisco.com/AXL/API/11.0")] ListAarGroupReq listAarGroup1) {
            // Serializes ListAarGroupReq as the listAarGroup element and blocks until
            // listAarGroupResponse arrives, following the same Invoke path as the other list
            // operations.
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listUserResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListUserRes listUser([System.Xml.Serialization.XmlElementAttribute("listUser", Namespace="http://www.cisco.com/AXL/API/11.0")] ListUserReq listUser1) {
            // Sends listUser with whatever Credentials the base request carries. This method adds
            // no authentication of its own.
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listPresenceGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPresenceGroupResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListPresenceGroupRes listPresenceGroup([System.Xml.Serialization.XmlElementAttribute("listPresenceGroup", Namespace="http://www.cisco.com/AXL/API/11.0")] ListPresenceGroupReq listPresenceGroup1) {
            // The whole exchange is one round trip. The listPresenceGroup request and its response
            // are all that is sent, with no paging or retry in this method.
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listMlppDomain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMlppDomainResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListMlppDomainRes listMlppDomain([System.Xml.Serialization.XmlElementAttribute("listMlppDomain", Namespace="http://www.cisco.com/AXL/API/11.0")] ListMlppDomainReq listMlppDomain1) {
            // The SOAPAction text follows the pattern used throughout the class, a fixed prefix
            // followed by the operation name. Any operation added here needs its own attribute
            // with matching text and element names.
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listDialPlan", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDialPlanResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListDialPlanRes listDialPlan([System.Xml.Serialization.XmlElementAttribute("listDialPlan", Namespace="http://www.cisco.com/AXL/API/11.0")] ListDialPlanReq listDialPlan1) {
            // With Literal use and Bare style, the serialized ListDialPlanReq is the SOAP body's
            // only child, and the framework adds no wrapper element around it.
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListRoutePartitionRes listRoutePartition([System.Xml.Serialization.XmlElementAttribute("listRoutePartition", Namespace="http://www.cisco.com/AXL/API/11.0")] ListRoutePartitionReq listRoutePartition1) {
            // Pairs with getRoutePartition further down. The list call yields
            // ListRoutePartitionRes and the get call yields GetRoutePartitionRes, two separate
            // response types.
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listVoiceMailProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListVoiceMailProfileRes listVoiceMailProfile([System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] ListVoiceMailProfileReq listVoiceMailProfile1) {
            // No argument check happens before Invoke, so the ListVoiceMailProfileReq is
            // serialized exactly as the caller built it.
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            // The returned object is the one the serializer created from
            // listVoiceMailProfileResponse. It is handed to the caller with no further processing.
            return ((ListVoiceMailProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listMohAudioSource", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMohAudioSourceResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListMohAudioSourceRes listMohAudioSource([System.Xml.Serialization.XmlElementAttribute("listMohAudioSource", Namespace="http://www.cisco.com/AXL/API/11.0")] ListMohAudioSourceReq listMohAudioSource1) {
            // The framework builds the serializer for these request and response types from the
            // method's attributes. This method only supplies the listMohAudioSource request and
            // casts the result.
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 addLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addLineResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse addLine([System.Xml.Serialization.XmlElementAttribute("addLine", Namespace="http://www.cisco.com/AXL/API/11.0")] AddLineReq addLine1) {
            // addLine and addPhone share the StandardResponse result but take different request
            // types, AddLineReq and AddPhoneReq. Each is mapped to its own element name.
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listCallPickupGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCallPickupGroupResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListCallPickupGroupRes listCallPickupGroup([System.Xml.Serialization.XmlElementAttribute("listCallPickupGroup", Namespace="http://www.cisco.com/AXL/API/11.0")] ListCallPickupGroupReq listCallPickupGroup1) {
            // Sends the listCallPickupGroup element and waits for listCallPickupGroupResponse.
            // Like every method here, it holds no state of its own between calls.
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listIpPhoneServices", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIpPhoneServicesResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListIpPhoneServicesRes listIpPhoneServices([System.Xml.Serialization.XmlElementAttribute("listIpPhoneServices", Namespace="http://www.cisco.com/AXL/API/11.0")] ListIpPhoneServicesReq listIpPhoneServices1) {
            // The request goes out as listIpPhoneServices in the API namespace. The reply is
            // deserialized into ListIpPhoneServicesRes before this method sees it.
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetRecordingProfileRes getRecordingProfile([System.Xml.Serialization.XmlElementAttribute("getRecordingProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] GetRecordingProfileReq getRecordingProfile1) {
            // getRecordingProfile uses a dedicated request type and returns
            // GetRecordingProfileRes. It does not share the list operation's types.
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListRecordingProfileRes listRecordingProfile([System.Xml.Serialization.XmlElementAttribute("listRecordingProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] ListRecordingProfileReq listRecordingProfile1) {
            // listRecordingProfile is the list counterpart of getRecordingProfile. Its reply
            // element listRecordingProfileResponse maps to ListRecordingProfileRes.
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListDirectedCallParkRes listDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("listDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/11.0")] ListDirectedCallParkReq listDirectedCallPark1) {
            // Sends the listDirectedCallPark element. Callers that then fetch one entry use
            // getDirectedCallPark, which has its own request type.
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetDirectedCallParkRes getDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("getDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/11.0")] GetDirectedCallParkReq getDirectedCallPark1) {
            // Sends GetDirectedCallParkReq as getDirectedCallPark and reads GetDirectedCallParkRes
            // from getDirectedCallParkResponse.
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetRoutePartitionRes getRoutePartition([System.Xml.Serialization.XmlElementAttribute("getRoutePartition", Namespace="http://www.cisco.com/AXL/API/11.0")] GetRoutePartitionReq getRoutePartition1) {
            // The get counterpart of listRoutePartition. It goes through the same Invoke
            // mechanics, with its own element names and SOAPAction text.
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listIvrUserLocale", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIvrUserLocaleResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListIvrUserLocaleRes listIvrUserLocale([System.Xml.Serialization.XmlElementAttribute("listIvrUserLocale", Namespace="http://www.cisco.com/AXL/API/11.0")] ListIvrUserLocaleReq listIvrUserLocale1) {
            // Serializes the listIvrUserLocale request and blocks until the response or a timeout.
            // Failures arrive as exceptions from Invoke.
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listChange", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listChangeResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListChangeRes listChange([System.Xml.Serialization.XmlElementAttribute("listChange", Namespace="http://www.cisco.com/AXL/API/11.0")] ListChangeReq listChange1) {
            // Sends the listChange element. The method returns whatever ListChangeRes the
            // serializer builds, with no filtering or caching here.
            object[] results = this.Invoke("listChange", new object[] {
                        listChange1});
            return ((ListChangeRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listMobilityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMobilityProfileResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListMobilityProfileRes listMobilityProfile([System.Xml.Serialization.XmlElementAttribute("listMobilityProfile", Namespace="http://www.cisco.com/AXL/API/11.0")] ListMobilityProfileReq listMobilityProfile1) {
            // Posts listMobilityProfile and reads listMobilityProfileResponse. Renaming the C#
            // method would also require changing this string.
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobilityProfile1});
            return ((ListMobilityProfileRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 addCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse addCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("addCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/11.0")] AddCtiRoutePointReq addCtiRoutePoint1) {
            // Together with getCtiRoutePoint, listCtiRoutePoint, removeCtiRoutePoint and
            // updateCtiRoutePoint, this gives route points the same five operations the class
            // offers for phones. The add returns the shared StandardResponse.
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetCtiRoutePointRes getCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("getCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/11.0")] GetCtiRoutePointReq getCtiRoutePoint1) {
            // Reads one route point into GetCtiRoutePointRes from the getCtiRoutePointResponse
            // element.
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 listCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public ListCtiRoutePointRes listCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("listCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/11.0")] ListCtiRoutePointReq listCtiRoutePoint1) {
            // The list form for route points. Its request and response types are separate from
            // those of the get form above.
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 removeCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse removeCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/11.0")] NameAndGUIDRequest removeCtiRoutePoint1) {
            // Shares NameAndGUIDRequest with removePhone. Only the removeCtiRoutePoint element
            // name and its SOAPAction decide which kind of object the server is asked to delete.
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            // Returns the shared StandardResponse, so the result looks the same as the one from
            // removePhone.
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 updateCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public StandardResponse updateCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/11.0")] UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            // Sends UpdateCtiRoutePointReq as updateCtiRoutePoint. The outcome comes back as
            // StandardResponse, like every other write in this class.
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <remarks/>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=11.0 getGateway", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getGatewayResponse", Namespace="http://www.cisco.com/AXL/API/11.0")]
        public GetGatewayRes getGateway([System.Xml.Serialization.XmlElementAttribute("getGateway", Namespace="http://www.cisco.com/AXL/API/11.0")] GetGatewayReq getGateway1) {
            // Sends the getGateway element through the same HTTP/1.0 request path as all other
            // operations.
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            // The cast to GetGatewayRes matches the declared return type, so it succeeds whenever
            // Invoke returns without throwing.
            return ((GetGatewayRes)(results[0]));
        }
    }
}
