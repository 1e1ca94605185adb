/*
 * Exposes a remote SOAP administration API, version 12.0, as typed synchronous methods on a client
 * proxy. Each public method wraps its single request object in a one-element array, passes it with
 * its own method name to the inherited Invoke, and casts the first returned item to its response
 * type. Attributes on each method supply the SOAPAction header, the document/literal bare body
 * layout, and the element names and namespace that the serializer writes and reads. Every request
 * is created through the GetWebRequest override, which sets HTTP/1.0. The class keeps no state of
 * its own beyond what the base class holds, such as Url and Credentials, and it imposes no order
 * between calls.
 */
using System.Web.Services;
using System.ComponentModel;
using System.Web.Services.Protocols;
using System;
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version12
{
    /// <summary>
    /// The binding attribute names the service binding these operations belong to. The base class
    /// supplies Url, Credentials, Timeout and the synchronous Invoke that every method below relies
    /// on, so an instance needs at least its Url set before the first call.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXLAPIService/")]
    public class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// Invoke asks for its HTTP request through this override, so it runs once for each
        /// operation call in the class, and any change here reaches all operations at once.
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(Uri uri)
        {
            // The base implementation creates the request for the given address and applies the
            // proxy's settings, such as credentials and timeout. The as-cast exposes the
            // HTTP-specific ProtocolVersion property.
            System.Net.HttpWebRequest request = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            // Forces HTTP/1.0 instead of the default HTTP/1.1 on every call. Deleting this line
            // returns all operations to 1.1 with no other change.
            request.ProtocolVersion = System.Net.HttpVersion.Version10;
            // The request must leave this method already configured, because the base class writes
            // the SOAP envelope into it and sends it only after it is returned.
            return request;
        }
        /// <summary>
        /// Document style with Literal use and Bare parameters puts the request object directly in
        /// the SOAP body as its only child. That child is named doAuthenticateUser in the 12.0
        /// namespace, with no wrapper element for the method. The first attribute argument is sent
        /// as the SOAPAction header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 doAuthenticateUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("doAuthenticateUserResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public DoAuthenticateUserRes doAuthenticateUser([System.Xml.Serialization.XmlElementAttribute("doAuthenticateUser", Namespace="http://www.cisco.com/AXL/API/12.0")] DoAuthenticateUserReq doAuthenticateUser1) {
            // Invoke finds this method's metadata by the name string, so the string has to equal
            // the C# method name exactly. Renaming the method alone makes the lookup fail on every
            // call.
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            // Invoke returns one slot for the return value, followed by one per out or ref
            // parameter. With none declared, the array has length 1, so index 0 is the
            // deserialized doAuthenticateUserResponse element.
            return ((DoAuthenticateUserRes)(results[0]));
        }
        
        /// <summary>
        /// The return attribute names the element the serializer expects in the response body. The
        /// request element, the response element and the SOAPAction string all carry version 12.0,
        /// so keep them in step when moving to another version.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 executeSQLQuery", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("executeSQLQueryResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ExecuteSQLQueryRes executeSQLQuery([System.Xml.Serialization.XmlElementAttribute("executeSQLQuery", Namespace="http://www.cisco.com/AXL/API/12.0")] ExecuteSQLQueryReq executeSQLQuery1) {
            // The call blocks the current thread until the response arrives or the inherited
            // Timeout expires. A SOAP fault from the server surfaces as a SoapException and a
            // transport failure as a WebException; in both cases no value is returned.
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            // The cast throws InvalidCastException only if a different type came back. A null
            // first item casts to null, so callers should test the result before reading its
            // members.
            return ((ExecuteSQLQueryRes)(results[0]));
        }
        
        /// <summary>
        /// Only the request object the caller built goes on the wire. This method adds no fields to
        /// it and applies no filtering to the reply.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListPhoneRes listPhone([System.Xml.Serialization.XmlElementAttribute("listPhone", Namespace="http://www.cisco.com/AXL/API/12.0")] ListPhoneReq listPhone1) {
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            return ((ListPhoneRes)(results[0]));
        }
        
        /// <summary>
        /// This takes ListLineReq and yields ListLineRes, unlike getLine further down. Each
        /// operation owns its own request and response pair, so a request built for one cannot be
        /// passed to the other.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLineResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListLineRes listLine([System.Xml.Serialization.XmlElementAttribute("listLine", Namespace="http://www.cisco.com/AXL/API/12.0")] ListLineReq listLine1) {
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            return ((ListLineRes)(results[0]));
        }
        
        /// <summary>
        /// The element names getPhone and getPhoneResponse are what travel on the wire. The C#
        /// parameter name getPhone1 never appears in the message, so it can be renamed freely,
        /// unlike the strings around it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetPhoneRes getPhone([System.Xml.Serialization.XmlElementAttribute("getPhone", Namespace="http://www.cisco.com/AXL/API/12.0")] GetPhoneReq getPhone1) {
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            return ((GetPhoneRes)(results[0]));
        }
        
        /// <summary>
        /// When copying this pattern for another operation, five names move together: the
        /// SOAPAction suffix, the request element name, the response element name, the Invoke
        /// string, and the cast type matching the declared return type.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("getPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/12.0")] GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            // Arguments go into the array in parameter order. With one parameter the array holds
            // only the request; a longer signature would need each argument in its declared
            // position.
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }

        /// <summary>
        /// Apart from the request contents, this call differs from the other list operations on the
        /// wire only by its SOAPAction value and the outer element names listDevicePool and
        /// listDevicePoolResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listDevicePool", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDevicePoolResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListDevicePoolRes listDevicePool([System.Xml.Serialization.XmlElementAttribute("listDevicePool", Namespace="http://www.cisco.com/AXL/API/12.0")] ListDevicePoolReq listDevicePool1) {
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }
        
        /// <summary>
        /// This is the listing counterpart of getPhoneButtonTemplate. The two use different request
        /// types, so a caller moving from one to the other must build a new request object.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listPhoneButtonTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplateResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute("listPhoneButtonTemplate", Namespace="http://www.cisco.com/AXL/API/12.0")] ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// The base proxy builds XML serializers from every method's attributes when it first loads
        /// this class's metadata. A malformed attribute on any one operation, this one included,
        /// can therefore break construction of the whole proxy rather than only this call.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listDefaultDeviceProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile([System.Xml.Serialization.XmlElementAttribute("listDefaultDeviceProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Returns the deserialized ListPhoneSecurityProfileRes exactly as read. This layer applies
        /// no checks to the reply, so whatever content it holds reaches the caller unchanged.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listPhoneSecurityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile([System.Xml.Serialization.XmlElementAttribute("listPhoneSecurityProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }
        /// <summary>
        /// Write operations such as this one return the shared StandardResponse type rather than an
        /// operation-specific result. The response element is still named addPhoneResponse, so the
        /// element name, not the type, distinguishes the replies on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 addPhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addPhoneResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse addPhone([System.Xml.Serialization.XmlElementAttribute("addPhone", Namespace="http://www.cisco.com/AXL/API/12.0")] AddPhoneReq addPhone1) {
            // A server-side rejection of the add arrives as a SOAP fault, so Invoke throws instead
            // of returning. Code after this line runs only when a non-fault reply was
            // deserialized.
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            // StandardResponse is shared by the add, update and remove operations in this class,
            // so code that handles it can be reused across them.
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Shares StandardResponse with addPhone and removePhone. Only the UpdatePhoneReq argument,
        /// the updatePhone element and the SOAPAction suffix mark this call as an update.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 updatePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updatePhoneResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse updatePhone([System.Xml.Serialization.XmlElementAttribute("updatePhone", Namespace="http://www.cisco.com/AXL/API/12.0")] UpdatePhoneReq updatePhone1) {
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Takes the shared NameAndGUIDRequest, which removeCtiRoutePoint also takes. The same
        /// request object type can go to either operation, and only the method called decides which
        /// element name wraps it on the wire.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 removePhone", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removePhoneResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse removePhone([System.Xml.Serialization.XmlElementAttribute("removePhone", Namespace="http://www.cisco.com/AXL/API/12.0")] NameAndGUIDRequest removePhone1) {
            // No confirmation or existence check happens on this side. The request is sent as
            // given, and whatever the server reports comes back either in the StandardResponse or
            // as a SoapException.
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Line updates reuse StandardResponse like the phone write operations. The reply type
        /// alone therefore cannot tell a caller which write it came from; only the call that
        /// produced it can.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 updateLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateLineResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse updateLine([System.Xml.Serialization.XmlElementAttribute("updateLine", Namespace="http://www.cisco.com/AXL/API/12.0")] UpdateLineReq updateLine1) {
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// This operation is synchronous like the rest, and the class has no Begin or async variant
        /// of it. A caller that must not block has to run it on another thread.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listLocation", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listLocationResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListLocationRes listLocation([System.Xml.Serialization.XmlElementAttribute("listLocation", Namespace="http://www.cisco.com/AXL/API/12.0")] ListLocationReq listLocation1) {
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }
        
        /// <summary>
        /// This is the single-line counterpart of listLine, with its own GetLineReq and GetLineRes.
        /// The getLineResponse element named in the return attribute is the element the serializer
        /// reads into the result.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getLineResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetLineRes getLine([System.Xml.Serialization.XmlElementAttribute("getLine", Namespace="http://www.cisco.com/AXL/API/12.0")] GetLineReq getLine1) {
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            return ((GetLineRes)(results[0]));
        }
        
        /// <summary>
        /// The request namespace is given on the parameter attribute and the response namespace on
        /// the return attribute. Both are the same 12.0 namespace, so keep them in step with each
        /// other and with the SOAPAction string.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listCommonDeviceConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfigResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig([System.Xml.Serialization.XmlElementAttribute("listCommonDeviceConfig", Namespace="http://www.cisco.com/AXL/API/12.0")] ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }
        
        /// <summary>
        /// The declared return type drives deserialization, and the cast names the same type.
        /// Changing one without the other is caught as a compile error rather than at run time.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listSoftKeyTemplate", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplateResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate([System.Xml.Serialization.XmlElementAttribute("listSoftKeyTemplate", Namespace="http://www.cisco.com/AXL/API/12.0")] ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            return ((ListSoftKeyTemplateRes)(results[0]));
        }
        
        /// <summary>
        /// Each call builds a fresh one-element array and keeps no reference to the request object
        /// after Invoke returns.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listCommonPhoneConfig", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfigResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig([System.Xml.Serialization.XmlElementAttribute("listCommonPhoneConfig", Namespace="http://www.cisco.com/AXL/API/12.0")] ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }
        
        /// <summary>
        /// The operation name listCss appears four times: in the SOAPAction, the two element names
        /// and the Invoke string, each in the same lower camel case as the method. The element
        /// names are case-sensitive XML.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listCss", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCssResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListCssRes listCss([System.Xml.Serialization.XmlElementAttribute("listCss", Namespace="http://www.cisco.com/AXL/API/12.0")] ListCssReq listCss1) {
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }
        
        /// <summary>
        /// Returns only after the entire response body has been read and deserialized, so a large
        /// listing is held in memory in full before the caller sees any of it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listAarGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listAarGroupResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListAarGroupRes listAarGroup([System.Xml.Serialization.XmlElementAttribute("listAarGroup", Namespace="http://www.cisco.com/AXL/API/12.0")] ListAarGroupReq listAarGroup1) {
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }
        
        /// <summary>
        /// The credentials used for this call are whatever the inherited Credentials property holds
        /// when GetWebRequest creates the request. Changing them between calls affects only later
        /// calls.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listUser", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listUserResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListUserRes listUser([System.Xml.Serialization.XmlElementAttribute("listUser", Namespace="http://www.cisco.com/AXL/API/12.0")] ListUserReq listUser1) {
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }
        
        /// <summary>
        /// Like the other list operations, this sends one request and receives one reply. Nothing
        /// here splits a result into pages, retries, or loops to fetch more.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listPresenceGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listPresenceGroupResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListPresenceGroupRes listPresenceGroup([System.Xml.Serialization.XmlElementAttribute("listPresenceGroup", Namespace="http://www.cisco.com/AXL/API/12.0")] ListPresenceGroupReq listPresenceGroup1) {
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }
        
        /// <summary>
        /// The cast below adds no check of its own on the reply. If the body does not hold
        /// listMlppDomainResponse in the 12.0 namespace, the outcome is whatever the serializer
        /// does with it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listMlppDomain", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMlppDomainResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListMlppDomainRes listMlppDomain([System.Xml.Serialization.XmlElementAttribute("listMlppDomain", Namespace="http://www.cisco.com/AXL/API/12.0")] ListMlppDomainReq listMlppDomain1) {
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }
        
        /// <summary>
        /// The request is serialized under the listDialPlan element using its own type's XML
        /// attributes. How its fields map to XML is decided by ListDialPlanReq, not by this method.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listDialPlan", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDialPlanResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListDialPlanRes listDialPlan([System.Xml.Serialization.XmlElementAttribute("listDialPlan", Namespace="http://www.cisco.com/AXL/API/12.0")] ListDialPlanReq listDialPlan1) {
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }
        
        /// <summary>
        /// This is the listing counterpart of getRoutePartition further down. The two operations
        /// are separate calls, and neither depends on the other having run.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListRoutePartitionRes listRoutePartition([System.Xml.Serialization.XmlElementAttribute("listRoutePartition", Namespace="http://www.cisco.com/AXL/API/12.0")] ListRoutePartitionReq listRoutePartition1) {
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }
        
        /// <summary>
        /// No exceptions are caught anywhere in this class, so a SoapException or WebException from
        /// this call propagates straight to the caller.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listVoiceMailProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListVoiceMailProfileRes listVoiceMailProfile([System.Xml.Serialization.XmlElementAttribute("listVoiceMailProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] ListVoiceMailProfileReq listVoiceMailProfile1) {
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            return ((ListVoiceMailProfileRes)(results[0]));
        }
        
        /// <summary>
        /// The HTTP/1.0 setting from the GetWebRequest override applies here as it does to every
        /// operation. No method sets per-call transport options of its own.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listMohAudioSource", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMohAudioSourceResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListMohAudioSourceRes listMohAudioSource([System.Xml.Serialization.XmlElementAttribute("listMohAudioSource", Namespace="http://www.cisco.com/AXL/API/12.0")] ListMohAudioSourceReq listMohAudioSource1) {
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }
        
        /// <summary>
        /// A write operation that returns StandardResponse, with the request sent as the addLine
        /// element. A server refusal arrives as a SOAP fault, which Invoke raises as SoapException
        /// before any cast runs.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 addLine", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addLineResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse addLine([System.Xml.Serialization.XmlElementAttribute("addLine", Namespace="http://www.cisco.com/AXL/API/12.0")] AddLineReq addLine1) {
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Nothing in the class records earlier results. Calling this twice with an unchanged
        /// request object therefore sends two identical requests.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listCallPickupGroup", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCallPickupGroupResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListCallPickupGroupRes listCallPickupGroup([System.Xml.Serialization.XmlElementAttribute("listCallPickupGroup", Namespace="http://www.cisco.com/AXL/API/12.0")] ListCallPickupGroupReq listCallPickupGroup1) {
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }
        
        /// <summary>
        /// The operation name listIpPhoneServices is plural in the method name, the Invoke string
        /// and both element names. The Invoke string must keep it exactly for the reflection lookup
        /// to succeed.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listIpPhoneServices", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIpPhoneServicesResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListIpPhoneServicesRes listIpPhoneServices([System.Xml.Serialization.XmlElementAttribute("listIpPhoneServices", Namespace="http://www.cisco.com/AXL/API/12.0")] ListIpPhoneServicesReq listIpPhoneServices1) {
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }
        
        /// <summary>
        /// A single-item fetch with its own GetRecordingProfileReq and GetRecordingProfileRes,
        /// separate from listRecordingProfile below. The reply is cast to the get type, never to
        /// the list type.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetRecordingProfileRes getRecordingProfile([System.Xml.Serialization.XmlElementAttribute("getRecordingProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] GetRecordingProfileReq getRecordingProfile1) {
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Uses ListRecordingProfileRes. Code that handles replies from getRecordingProfile cannot
        /// take this reply unchanged, because the two response types differ.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listRecordingProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listRecordingProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListRecordingProfileRes listRecordingProfile([System.Xml.Serialization.XmlElementAttribute("listRecordingProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] ListRecordingProfileReq listRecordingProfile1) {
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }
        
        /// <summary>
        /// Paired with getDirectedCallPark below. The two take different request types and produce
        /// different response types, each cast at its own return line.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListDirectedCallParkRes listDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("listDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/12.0")] ListDirectedCallParkReq listDirectedCallPark1) {
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }
        
        /// <summary>
        /// Returns the GetDirectedCallParkRes the serializer produced, or propagates the exception
        /// Invoke raised. No default value is substituted on failure.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getDirectedCallPark", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getDirectedCallParkResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetDirectedCallParkRes getDirectedCallPark([System.Xml.Serialization.XmlElementAttribute("getDirectedCallPark", Namespace="http://www.cisco.com/AXL/API/12.0")] GetDirectedCallParkReq getDirectedCallPark1) {
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }
        
        /// <summary>
        /// A single-item read whose request type decides how the item is identified. This method
        /// passes that request through untouched.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getRoutePartition", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getRoutePartitionResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetRoutePartitionRes getRoutePartition([System.Xml.Serialization.XmlElementAttribute("getRoutePartition", Namespace="http://www.cisco.com/AXL/API/12.0")] GetRoutePartitionReq getRoutePartition1) {
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }
        
        /// <summary>
        /// No method in this class declares SOAP header members, so only the body element and the
        /// SOAPAction HTTP header distinguish one call from another.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listIvrUserLocale", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listIvrUserLocaleResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListIvrUserLocaleRes listIvrUserLocale([System.Xml.Serialization.XmlElementAttribute("listIvrUserLocale", Namespace="http://www.cisco.com/AXL/API/12.0")] ListIvrUserLocaleReq listIvrUserLocale1) {
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }
        
        /// <summary>
        /// Takes ListChangeReq and returns ListChangeRes through the same blocking Invoke. Any
        /// state linking successive calls would have to travel in those objects, since this class
        /// keeps none.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listChange", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listChangeResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListChangeRes listChange([System.Xml.Serialization.XmlElementAttribute("listChange", Namespace="http://www.cisco.com/AXL/API/12.0")] ListChangeReq listChange1) {
            object[] results = this.Invoke("listChange", new object[] {
                        listChange1});
            return ((ListChangeRes)(results[0]));
        }
        
        /// <summary>
        /// The namespace in the parameter attribute sets the request element's namespace,
        /// independently of the binding namespace declared on the class.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listMobilityProfile", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listMobilityProfileResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListMobilityProfileRes listMobilityProfile([System.Xml.Serialization.XmlElementAttribute("listMobilityProfile", Namespace="http://www.cisco.com/AXL/API/12.0")] ListMobilityProfileReq listMobilityProfile1) {
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobilityProfile1});
            return ((ListMobilityProfileRes)(results[0]));
        }
        
        /// <summary>
        /// First of five operations on the same item kind: add, get, list, remove and update. The
        /// add, remove and update calls return StandardResponse, while get and list return their
        /// own types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 addCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("addCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse addCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("addCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/12.0")] AddCtiRoutePointReq addCtiRoutePoint1) {
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// Reads one item with GetCtiRoutePointReq. Its response type differs from
        /// listCtiRoutePoint's, so results from the two calls are handled separately.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetCtiRoutePointRes getCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("getCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/12.0")] GetCtiRoutePointReq getCtiRoutePoint1) {
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }
        
        /// <summary>
        /// The listing form for the same item kind returns ListCtiRoutePointRes. It shares no
        /// request object with the get, add or update calls around it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 listCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("listCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public ListCtiRoutePointRes listCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("listCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/12.0")] ListCtiRoutePointReq listCtiRoutePoint1) {
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }
        
        /// <summary>
        /// Takes the same NameAndGUIDRequest as removePhone. Only the removeCtiRoutePoint element
        /// name and SOAPAction suffix make this a different operation, so calling the wrong method
        /// with a valid object sends it to the wrong operation with no local error.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 removeCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse removeCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("removeCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/12.0")] NameAndGUIDRequest removeCtiRoutePoint1) {
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// The update counterpart of addCtiRoutePoint, with its own UpdateCtiRoutePointReq. The
        /// outcome comes back as StandardResponse or as a SoapException raised by Invoke.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 updateCtiRoutePoint", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePointResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public StandardResponse updateCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute("updateCtiRoutePoint", Namespace="http://www.cisco.com/AXL/API/12.0")] UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        /// <summary>
        /// The last operation in the class, built exactly like the others. An added operation would
        /// follow the same pattern: the attribute pair, the parameter attribute, the Invoke call
        /// and the cast.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("CUCM:DB ver=12.0 getGateway", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("getGatewayResponse", Namespace="http://www.cisco.com/AXL/API/12.0")]
        public GetGatewayRes getGateway([System.Xml.Serialization.XmlElementAttribute("getGateway", Namespace="http://www.cisco.com/AXL/API/12.0")] GetGatewayReq getGateway1) {
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            // Index 0 is the return slot, because the signature has no out or ref parameters and
            // the results array therefore holds a single item.
            return ((GetGatewayRes)(results[0]));
        }
    }
}
