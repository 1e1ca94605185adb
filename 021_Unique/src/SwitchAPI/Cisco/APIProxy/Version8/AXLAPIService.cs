/*
 * Calls a remote SOAP service over HTTP: each mapped method sends one typed request object as the
 * body of a document/literal SOAP message and returns the typed object read from the reply. The
 * SoapHttpClientProtocol base class does the work, while the attributes on each method supply the
 * SOAPAction header value and the element names and namespace that the XmlSerializer writes and
 * reads. Each outgoing request passes through the GetWebRequest override, which sets the HTTP
 * protocol version to 1.0 for the whole client. The constructor sets no endpoint, so the inherited
 * Url and any Credentials have to be assigned on an instance before the first call. Calls are
 * synchronous: each blocks until the reply is read, and a SOAP fault or transport failure comes
 * out of Invoke as an exception rather than as a return value.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy.Version8 {
    
    
    /// <summary>
    /// Names the binding this class implements. None of the method attributes below gives a Binding
    /// of its own, so they all fall under this one. The namespace given here belongs to the binding
    /// and is separate from the 8.0 namespace used for the message elements.
    /// </summary>
    [System.Web.Services.WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXLAPIService/")]
    public class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol {

        /// <summary>
        /// Leaves every inherited setting at its default, Url included, so a new instance cannot
        /// reach a server until the caller assigns the endpoint address; nothing here reads
        /// configuration.
        /// </summary>
        public AXLAPIService() {
        }

        /// <summary>
        /// The base class calls this once per Invoke to build the HTTP request, so the change made
        /// here applies to every operation in the class, including any later method that goes
        /// through Invoke.
        /// </summary>
        protected override System.Net.WebRequest GetWebRequest(System.Uri uri) {
            // The as-cast gives null when the base returns something other than an HttpWebRequest,
            // for example for a non-HTTP Url scheme. The next line then throws a
            // NullReferenceException, so Url has to be an http or https address.
            System.Net.HttpWebRequest webRequest = base.GetWebRequest(uri) as System.Net.HttpWebRequest;
            // Sets HTTP/1.0 in place of the default 1.1. HTTP/1.0 has neither chunked transfer
            // coding nor the 100-continue handshake, so the SOAP body follows the headers in one
            // piece, with its length declared.
            webRequest.ProtocolVersion = System.Net.HttpVersion.Version10;
            // Returns the same request object the base created, so the timeout, credentials and
            // headers the base applied stay in place.
            return webRequest;
        }

        /// <summary>
        /// Sends the request object as the doAuthenticateUser body element in the 8.0 namespace.
        /// With Literal use and Bare style there is no wrapper element, so the object's own
        /// serialized fields form the whole SOAP body. The first attribute argument goes out
        /// verbatim as the SOAPAction header.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 doAuthenticateUser", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "doAuthenticateUserResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public DoAuthenticateUserRes doAuthenticateUser([System.Xml.Serialization.XmlElementAttribute(
                                                            "doAuthenticateUser", 
                                                            Namespace="http://www.cisco.com/AXL/API/8.0")] DoAuthenticateUserReq doAuthenticateUser1) {
            // Invoke finds the method by this string among the class's methods, so the string must
            // stay equal to the C# method name. Renaming one without the other makes the call
            // throw before anything is sent. The same rule holds for every Invoke call in this
            // class.
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            // Invoke returns the return value first, followed by any out values. With one return
            // element and no out parameters, index 0 holds the object read from
            // doAuthenticateUserResponse, and a null entry passes through the cast as a null
            // result.
            return ((DoAuthenticateUserRes)(results[0]));
        }

        /// <summary>
        /// Sends the query request as the executeSQLQuery body element. Nothing in this method
        /// inspects or alters the request object, so whatever it carries reaches the server exactly
        /// as the serializer writes it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 executeSQLQuery", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "executeSQLQueryResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ExecuteSQLQueryRes executeSQLQuery([System.Xml.Serialization.XmlElementAttribute(
                                                        "executeSQLQuery", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] ExecuteSQLQueryReq executeSQLQuery1) {
            // Blocks the calling thread until the whole reply is read or the inherited Timeout
            // runs out. A server-side SOAP fault is raised here as a SoapException, and a
            // connection, HTTP or timeout failure as a WebException, so callers handle errors with
            // exception handlers, not by checking the result.
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            // The cast type matches the declared return type, so the serializer already built an
            // ExecuteSQLQueryRes from executeSQLQueryResponse; a null result reaches the caller
            // unchanged.
            return ((ExecuteSQLQueryRes)(results[0]));
        }

        /// <summary>
        /// Maps to the listPhone operation. The request element listPhone and the response element
        /// listPhoneResponse both sit in the 8.0 namespace, and the reply must carry exactly that
        /// name and namespace for the serializer to read it into ListPhoneRes.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listPhone", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listPhoneResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListPhoneRes listPhone([System.Xml.Serialization.XmlElementAttribute(
                                                    "listPhone", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListPhoneReq listPhone1) {
            // No retry, paging or caching happens here: each call is one request and one reply,
            // and the instance keeps no state between calls beyond the inherited settings.
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            return ((ListPhoneRes)(results[0]));
        }

        /// <summary>
        /// Same shape as listPhone, with ListLineReq sent as listLine and ListLineRes read from
        /// listLineResponse. The return type fixes the reply type, so a change to the response
        /// schema calls for a matching change to ListLineRes, not to this method.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listLine", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listLineResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListLineRes listLine([System.Xml.Serialization.XmlElementAttribute(
                                                    "listLine", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListLineReq listLine1) {
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            return ((ListLineRes)(results[0]));
        }

        /// <summary>
        /// Sends GetPhoneReq as getPhone and returns the object read from getPhoneResponse. The
        /// method adds no selection logic of its own, so which record comes back depends only on
        /// what the request object carries.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getPhone", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getPhoneResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetPhoneRes getPhone([System.Xml.Serialization.XmlElementAttribute(
                                                    "getPhone", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetPhoneReq getPhone1) {
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            // Phone is the one object here with add, get, list, update and remove methods all
            // present; the get result arrives as GetPhoneRes, while the add, update and remove
            // replies use StandardResponse.
            return ((GetPhoneRes)(results[0]));
        }

        /// <summary>
        /// Pairs with listPhoneButtonTemplate further down. This get form sends
        /// GetPhoneButtonTemplateReq as getPhoneButtonTemplate and returns
        /// GetPhoneButtonTemplateRes read from getPhoneButtonTemplateResponse, each in the 8.0
        /// namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getPhoneButtonTemplate", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getPhoneButtonTemplateResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute(
                                                                    "getPhoneButtonTemplate", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            // The array wraps the single argument because Invoke takes the parameters
            // positionally; with Bare style exactly one element is allowed, so this array holds
            // one entry.
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }

        /// <summary>
        /// Sends ListDevicePoolReq as the listDevicePool element and reads ListDevicePoolRes from
        /// listDevicePoolResponse. The SOAPAction string follows the same fixed prefix and 8.0
        /// version mark as every other mapped method, followed by the operation name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listDevicePool", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listDevicePoolResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListDevicePoolRes listDevicePool([System.Xml.Serialization.XmlElementAttribute(
                                                        "listDevicePool", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] ListDevicePoolReq listDevicePool1) {
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }

        /// <summary>
        /// List counterpart of getPhoneButtonTemplate. The request and response types differ from
        /// the get form, so the two methods cannot share argument or result objects even though
        /// they name the same kind of item.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listPhoneButtonTemplate", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listPhoneButtonTemplateResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate([System.Xml.Serialization.XmlElementAttribute(
                                                                        "listPhoneButtonTemplate", 
                                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }

        /// <summary>
        /// Sends ListDefaultDeviceProfileReq as listDefaultDeviceProfile and returns
        /// ListDefaultDeviceProfileRes from listDefaultDeviceProfileResponse. Like the other list
        /// methods, its result comes back as one object, not a .NET collection.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listDefaultDeviceProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listDefaultDeviceProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                            "listDefaultDeviceProfile", 
                                                                            Namespace="http://www.cisco.com/AXL/API/8.0")] ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }

        /// <summary>
        /// Sends ListPhoneSecurityProfileReq as listPhoneSecurityProfile. The element names in the
        /// attributes, not the C# parameter name with its trailing 1, decide what appears on the
        /// wire, so renaming the parameter has no effect on the message.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listPhoneSecurityProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listPhoneSecurityProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                            "listPhoneSecurityProfile", 
                                                                            Namespace="http://www.cisco.com/AXL/API/8.0")] ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }

        /// <summary>
        /// Unlike the list and get methods, the add operation returns the shared StandardResponse
        /// type, read from addPhoneResponse. Every add, update and remove method here uses that
        /// same type, so a change to StandardResponse affects all of them.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 addPhone", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "addPhoneResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse addPhone([System.Xml.Serialization.XmlElementAttribute(
                                                    "addPhone", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] AddPhoneReq addPhone1) {
            // The request object is serialized during this call, so changes made to addPhone1
            // after it returns do not alter what was sent.
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends UpdatePhoneReq as updatePhone and reads the StandardResponse from
        /// updatePhoneResponse; the reply type carries no phone data, only whatever
        /// StandardResponse maps.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 updatePhone", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "updatePhoneResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse updatePhone([System.Xml.Serialization.XmlElementAttribute(
                                                        "updatePhone", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] UpdatePhoneReq updatePhone1) {
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Takes the shared NameAndGUIDRequest type instead of a request class of its own.
        /// removeCtiRoutePoint uses the same type, so only the body element name and the
        /// SOAPAction, not the argument type, tell the server which remove is meant.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 removePhone", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "removePhoneResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse removePhone([System.Xml.Serialization.XmlElementAttribute(
                                                        "removePhone", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] NameAndGUIDRequest removePhone1) {
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends UpdateLineReq as updateLine and returns StandardResponse from updateLineResponse.
        /// Line has add, get, list and update methods here but no remove.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 updateLine", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "updateLineResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse updateLine([System.Xml.Serialization.XmlElementAttribute(
                                                        "updateLine", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] UpdateLineReq updateLine1) {
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends ListLocationReq as listLocation and returns ListLocationRes read from
        /// listLocationResponse in the 8.0 namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listLocation", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listLocationResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListLocationRes listLocation([System.Xml.Serialization.XmlElementAttribute(
                                                        "listLocation", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] ListLocationReq listLocation1) {
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }

        /// <summary>
        /// Get counterpart of listLine. It sends GetLineReq as getLine and reads GetLineRes from
        /// getLineResponse; the result is one typed object, where listLine returns the list reply
        /// type.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getLine", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getLineResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetLineRes getLine([System.Xml.Serialization.XmlElementAttribute(
                                                "getLine", 
                                                Namespace="http://www.cisco.com/AXL/API/8.0")] GetLineReq getLine1) {
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            return ((GetLineRes)(results[0]));
        }

        /// <summary>
        /// Sends ListCommonDeviceConfigReq as listCommonDeviceConfig and returns
        /// ListCommonDeviceConfigRes from listCommonDeviceConfigResponse; as with each mapped
        /// method, nothing about the request is checked on the client side before sending.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listCommonDeviceConfig", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listCommonDeviceConfigResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listCommonDeviceConfig", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }

        /// <summary>
        /// Sends ListSoftKeyTemplateReq as listSoftKeyTemplate and returns ListSoftKeyTemplateRes
        /// from listSoftKeyTemplateResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listSoftKeyTemplate", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listSoftKeyTemplateResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate([System.Xml.Serialization.XmlElementAttribute(
                                                                "listSoftKeyTemplate", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            return ((ListSoftKeyTemplateRes)(results[0]));
        }

        /// <summary>
        /// Sends ListCommonPhoneConfigReq as listCommonPhoneConfig. The XmlElement attribute on the
        /// return value is what ties the response element name to ListCommonPhoneConfigRes, so the
        /// two must change together.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listCommonPhoneConfig", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listCommonPhoneConfigResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listCommonPhoneConfig", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }

        /// <summary>
        /// Sends ListCssReq as listCss and returns ListCssRes from listCssResponse; element names
        /// are case-sensitive XML, so the lowercase-start spelling in the attributes must match the
        /// service exactly.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listCss", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listCssResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListCssRes listCss([System.Xml.Serialization.XmlElementAttribute(
                                                "listCss", 
                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListCssReq listCss1) {
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }

        /// <summary>
        /// Sends ListAarGroupReq as listAarGroup and returns ListAarGroupRes read from
        /// listAarGroupResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listAarGroup", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listAarGroupResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListAarGroupRes listAarGroup([System.Xml.Serialization.XmlElementAttribute(
                                                "listAarGroup", 
                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListAarGroupReq listAarGroup1) {
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }

        /// <summary>
        /// Sends ListUserReq as listUser and returns ListUserRes from listUserResponse. It is
        /// separate from doAuthenticateUser and shares no request or result type with it.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listUser", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listUserResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListUserRes listUser([System.Xml.Serialization.XmlElementAttribute(
                                                "listUser", 
                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListUserReq listUser1) {
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }

        /// <summary>
        /// Sends ListPresenceGroupReq as listPresenceGroup and returns ListPresenceGroupRes from
        /// listPresenceGroupResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listPresenceGroup", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listPresenceGroupResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListPresenceGroupRes listPresenceGroup([System.Xml.Serialization.XmlElementAttribute(
                                                                "listPresenceGroup", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListPresenceGroupReq listPresenceGroup1) {
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }

        /// <summary>
        /// Sends ListMlppDomainReq as listMlppDomain and returns ListMlppDomainRes read from
        /// listMlppDomainResponse in the 8.0 namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listMlppDomain", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listMlppDomainResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListMlppDomainRes listMlppDomain([System.Xml.Serialization.XmlElementAttribute(
                                                        "listMlppDomain", 
                                                        Namespace="http://www.cisco.com/AXL/API/8.0")] ListMlppDomainReq listMlppDomain1) {
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }

        /// <summary>
        /// Sends ListDialPlanReq as listDialPlan and returns ListDialPlanRes from
        /// listDialPlanResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listDialPlan", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listDialPlanResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListDialPlanRes listDialPlan([System.Xml.Serialization.XmlElementAttribute(
                                                    "listDialPlan", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListDialPlanReq listDialPlan1) {
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }

        /// <summary>
        /// List counterpart of getRoutePartition; it sends ListRoutePartitionReq as
        /// listRoutePartition and reads ListRoutePartitionRes from listRoutePartitionResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listRoutePartition", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listRoutePartitionResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListRoutePartitionRes listRoutePartition([System.Xml.Serialization.XmlElementAttribute(
                                                                "listRoutePartition", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListRoutePartitionReq listRoutePartition1) {
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }

        /// <summary>
        /// Sends ListVoiceMailProfileReq as listVoiceMailProfile and returns
        /// ListVoiceMailProfileRes from listVoiceMailProfileResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listVoiceMailProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listVoiceMailProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListVoiceMailProfileRes listVoiceMailProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listVoiceMailProfile", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListVoiceMailProfileReq listVoiceMailProfile1) {
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            return ((ListVoiceMailProfileRes)(results[0]));
        }

        /// <summary>
        /// Sends ListMohAudioSourceReq as listMohAudioSource and returns ListMohAudioSourceRes read
        /// from listMohAudioSourceResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listMohAudioSource", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listMohAudioSourceResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListMohAudioSourceRes listMohAudioSource([System.Xml.Serialization.XmlElementAttribute(
                                                                "listMohAudioSource", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListMohAudioSourceReq listMohAudioSource1) {
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }

        /// <summary>
        /// Sends AddLineReq as addLine and returns the shared StandardResponse from
        /// addLineResponse, the same reply type that addPhone and addCtiRoutePoint use.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 addLine", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "addLineResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse addLine([System.Xml.Serialization.XmlElementAttribute(
                                                    "addLine", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] AddLineReq addLine1) {
            // The argument array is built fresh on each call, so concurrent callers do not share
            // it; the request object itself is passed by reference and is not copied here.
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends ListCallPickupGroupReq as listCallPickupGroup and returns ListCallPickupGroupRes
        /// from listCallPickupGroupResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listCallPickupGroup", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listCallPickupGroupResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListCallPickupGroupRes listCallPickupGroup([System.Xml.Serialization.XmlElementAttribute(
                                                                "listCallPickupGroup", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListCallPickupGroupReq listCallPickupGroup1) {
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }

        /// <summary>
        /// Sends ListIpPhoneServicesReq as listIpPhoneServices and returns ListIpPhoneServicesRes
        /// read from listIpPhoneServicesResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listIpPhoneServices", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listIpPhoneServicesResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListIpPhoneServicesRes listIpPhoneServices([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listIpPhoneServices", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListIpPhoneServicesReq listIpPhoneServices1) {
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }

        /// <summary>
        /// Get counterpart of listRecordingProfile. It sends GetRecordingProfileReq as
        /// getRecordingProfile and reads GetRecordingProfileRes from getRecordingProfileResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getRecordingProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getRecordingProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetRecordingProfileRes getRecordingProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                    "getRecordingProfile", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetRecordingProfileReq getRecordingProfile1) {
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }

        /// <summary>
        /// Sends ListRecordingProfileReq as listRecordingProfile and returns
        /// ListRecordingProfileRes from listRecordingProfileResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listRecordingProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listRecordingProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListRecordingProfileRes listRecordingProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listRecordingProfile", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListRecordingProfileReq listRecordingProfile1) {
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }

        /// <summary>
        /// List counterpart of getDirectedCallPark; it sends ListDirectedCallParkReq as
        /// listDirectedCallPark and reads ListDirectedCallParkRes from
        /// listDirectedCallParkResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listDirectedCallPark", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listDirectedCallParkResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListDirectedCallParkRes listDirectedCallPark([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listDirectedCallPark", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListDirectedCallParkReq listDirectedCallPark1) {
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }

        /// <summary>
        /// Sends GetDirectedCallParkReq as getDirectedCallPark and returns GetDirectedCallParkRes
        /// from getDirectedCallParkResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getDirectedCallPark", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getDirectedCallParkResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetDirectedCallParkRes getDirectedCallPark([System.Xml.Serialization.XmlElementAttribute(
                                                                    "getDirectedCallPark", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetDirectedCallParkReq getDirectedCallPark1) {
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }

        /// <summary>
        /// Sends GetRoutePartitionReq as getRoutePartition and returns GetRoutePartitionRes from
        /// getRoutePartitionResponse; it shares no types with listRoutePartition.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getRoutePartition", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getRoutePartitionResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetRoutePartitionRes getRoutePartition([System.Xml.Serialization.XmlElementAttribute(
                                                                    "getRoutePartition", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetRoutePartitionReq getRoutePartition1) {
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }

        /// <summary>
        /// Sends ListIvrUserLocaleReq as listIvrUserLocale and returns ListIvrUserLocaleRes read
        /// from listIvrUserLocaleResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listIvrUserLocale", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listIvrUserLocaleResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListIvrUserLocaleRes listIvrUserLocale([System.Xml.Serialization.XmlElementAttribute(
                                                                "listIvrUserLocale", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListIvrUserLocaleReq listIvrUserLocale1) {
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }

        public ListChangeRes listChange(ListChangeReq listChange1) {
            return null;
        }


        /// <summary>
        /// Sends ListMobilityProfileReq as listMobilityProfile and returns ListMobilityProfileRes
        /// from listMobilityProfileResponse in the 8.0 namespace.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listMobilityProfile", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listMobilityProfileResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListMobilityProfileRes listMobilityProfile([System.Xml.Serialization.XmlElementAttribute(
                                                                    "listMobilityProfile", 
                                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] ListMobilityProfileReq listMobilityProfile1) {
            // As elsewhere, the string passed to Invoke must equal the C# method name for the base
            // class to find the attributes that describe this call.
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobilityProfile1});
            return ((ListMobilityProfileRes)(results[0]));
        }

        /// <summary>
        /// Opens the CTI route point group, the one set here with add, get, list, update and remove
        /// methods. This one sends AddCtiRoutePointReq as addCtiRoutePoint and returns
        /// StandardResponse from addCtiRoutePointResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 addCtiRoutePoint", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "addCtiRoutePointResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse addCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute(
                                                            "addCtiRoutePoint", 
                                                            Namespace="http://www.cisco.com/AXL/API/8.0")] AddCtiRoutePointReq addCtiRoutePoint1) {
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends GetCtiRoutePointReq as getCtiRoutePoint and returns GetCtiRoutePointRes read from
        /// getCtiRoutePointResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getCtiRoutePoint", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getCtiRoutePointResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetCtiRoutePointRes getCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute(
                                                                "getCtiRoutePoint", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] GetCtiRoutePointReq getCtiRoutePoint1) {
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }

        /// <summary>
        /// Sends ListCtiRoutePointReq as listCtiRoutePoint and returns ListCtiRoutePointRes from
        /// listCtiRoutePointResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 listCtiRoutePoint", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "listCtiRoutePointResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public ListCtiRoutePointRes listCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute(
                                                                "listCtiRoutePoint", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] ListCtiRoutePointReq listCtiRoutePoint1) {
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }

        /// <summary>
        /// Reuses NameAndGUIDRequest, the same argument type as removePhone. Passing a request
        /// built for one remove to the other sends it to whichever operation this method names,
        /// with no check on the client side.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 removeCtiRoutePoint", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "removeCtiRoutePointResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse removeCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute(
                                                                "removeCtiRoutePoint", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] NameAndGUIDRequest removeCtiRoutePoint1) {
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends UpdateCtiRoutePointReq as updateCtiRoutePoint and returns StandardResponse from
        /// updateCtiRoutePointResponse.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 updateCtiRoutePoint", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "updateCtiRoutePointResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public StandardResponse updateCtiRoutePoint([System.Xml.Serialization.XmlElementAttribute(
                                                                "updateCtiRoutePoint", 
                                                                Namespace="http://www.cisco.com/AXL/API/8.0")] UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }

        /// <summary>
        /// Sends GetGatewayReq as getGateway and returns GetGatewayRes read from
        /// getGatewayResponse. There is no list form for gateways among these methods.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute(
                "CUCM:DB ver=8.0 getGateway", 
                Use=System.Web.Services.Description.SoapBindingUse.Literal, 
                ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute(
                    "getGatewayResponse", 
                    Namespace="http://www.cisco.com/AXL/API/8.0")]
        public GetGatewayRes getGateway([System.Xml.Serialization.XmlElementAttribute(
                                                    "getGateway", 
                                                    Namespace="http://www.cisco.com/AXL/API/8.0")] GetGatewayReq getGateway1) {
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            // As with each mapped method, a SOAP fault never reaches this cast: Invoke throws
            // first, so a returned value means the server sent a normal reply body.
            return ((GetGatewayRes)(results[0]));
        }
    }
}
