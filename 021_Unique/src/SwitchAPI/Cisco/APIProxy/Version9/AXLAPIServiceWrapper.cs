/*
 * Adapts one AXLAPIService SOAP client to the IAXLAPIService interface, so callers can work
 * through the interface rather than the concrete Version9 client. Connection settings such as Url,
 * Credentials, Proxy and PreAuthenticate are read from and written to that one client, so they
 * apply to every later call made through this wrapper. Each API function passes its request to the
 * matching client method and returns the client's response unchanged. The phone calls are the
 * exception: they take interface-typed requests and cast them to Version9 types, and the factory
 * methods at the end build requests of exactly those types.
 */
using System.Web.Services.Protocols;
using System.Net;
using System.Security.Cryptography.X509Certificates;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version9
{
    public class AXLAPIServiceWrapper : IAXLAPIService
    {
        /// <summary>
        /// The one client instance that all properties and API functions use; it is created in the
        /// constructor and never replaced, so settings made through this wrapper persist for its
        /// lifetime.
        /// </summary>
        private AXLAPIService API;

        /// <summary>
        /// Creates the client with its own defaults; Url and Credentials still need to be set
        /// before a call can reach a server.
        /// </summary>
        public AXLAPIServiceWrapper()
        {
            API = new AXLAPIService();
        }

        #region SoapHttpClientProtocol

        /// <summary>
        /// Reads and writes the client's credentials directly, so a change affects every request
        /// sent after it.
        /// </summary>
        public ICredentials Credentials
        {
            get
            {
                return API.Credentials;
            }
            set
            {
                API.Credentials = value;
            }
        }

        /// <summary>
        /// The endpoint address used by the client; changing it redirects all later API functions.
        /// </summary>
        public string Url
        {
            get
            {
                return API.Url;
            }
            set
            {
                API.Url = value;
            }
        }

        /// <summary>
        /// Passed straight to the client's PreAuthenticate setting.
        /// </summary>
        public bool PreAuthenticate
        {
            get
            {
                return API.PreAuthenticate;
            }
            set
            {
                API.PreAuthenticate = value;
            }
        }

        /// <summary>
        /// Get-only, as on the underlying client: certificates are added through the returned
        /// collection, which belongs to the wrapped client.
        /// </summary>
        public X509CertificateCollection ClientCertificates
        {
            get
            {
                return API.ClientCertificates;
            }
        }

        /// <summary>
        /// Passed straight to the client, so a proxy set here applies to every later call.
        /// </summary>
        public IWebProxy Proxy
        {
            get
            {
                return API.Proxy;
            }
            set
            {
                API.Proxy = value;
            }
        }

        /// <summary>
        /// Exposes the wrapped client as its SoapHttpClientProtocol base, for settings this wrapper
        /// does not pass through itself.
        /// </summary>
        public SoapHttpClientProtocol SoapHttpClient
        {
            get
            {
                return API;
            }
        }

        #endregion

        #region API Functions

        /// <summary>
        /// This and the API functions below forward the request object unchanged and return the
        /// client's result; exceptions raised by the client are not caught here.
        /// </summary>
        public StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1)
        {
            return API.addCtiRoutePoint(addCtiRoutePoint1);
        }

        public StandardResponse addLine(AddLineReq addLine1)
        {
            return API.addLine(addLine1);
        }

        /// <summary>
        /// The cast requires addPhone1 to be an AddPhoneReq, such as one from NewAddPhoneReq; any
        /// other IAddPhoneReq implementation throws InvalidCastException before a request is sent,
        /// while null passes the cast unchanged.
        /// </summary>
        public StandardResponse addPhone(IAddPhoneReq addPhone1)
        {
            return API.addPhone((AddPhoneReq)addPhone1);
        }

        public DoAuthenticateUserRes doAuthenticateUser(DoAuthenticateUserReq doAuthenticateUser1)
        {
            return API.doAuthenticateUser(doAuthenticateUser1);
        }

        public ExecuteSQLQueryRes executeSQLQuery(ExecuteSQLQueryReq executeSQLQuery1)
        {
            return API.executeSQLQuery(executeSQLQuery1);
        }

        public GetCtiRoutePointRes getCtiRoutePoint(GetCtiRoutePointReq getCtiRoutePoint1)
        {
            return API.getCtiRoutePoint(getCtiRoutePoint1);
        }

        public GetDirectedCallParkRes getDirectedCallPark(GetDirectedCallParkReq getDirectedCallPark1)
        {
            return API.getDirectedCallPark(getDirectedCallPark1);
        }

        public GetLineRes getLine(GetLineReq getLine1)
        {
            return API.getLine(getLine1);
        }

        /// <summary>
        /// Same cast rule as addPhone: getPhone1 must be a GetPhoneReq, for example from
        /// NewGetPhoneReq. The GetPhoneRes is returned through the IGetPhoneRes interface.
        /// </summary>
        public IGetPhoneRes getPhone(IGetPhoneReq getPhone1)
        {
            return API.getPhone((GetPhoneReq)getPhone1);
        }

        public GetPhoneButtonTemplateRes getPhoneButtonTemplate(GetPhoneButtonTemplateReq getPhoneButtonTemplate1)
        {
            return API.getPhoneButtonTemplate(getPhoneButtonTemplate1);
        }

        public GetRecordingProfileRes getRecordingProfile(GetRecordingProfileReq getRecordingProfile1)
        {
            return API.getRecordingProfile(getRecordingProfile1);
        }

        public GetRoutePartitionRes getRoutePartition(GetRoutePartitionReq getRoutePartition1)
        {
            return API.getRoutePartition(getRoutePartition1);
        }

        public ListAarGroupRes listAarGroup(ListAarGroupReq listAarGroup1)
        {
            return API.listAarGroup(listAarGroup1);
        }

        public ListCallPickupGroupRes listCallPickupGroup(ListCallPickupGroupReq listCallPickupGroup1)
        {
            return API.listCallPickupGroup(listCallPickupGroup1);
        }

        public ListChangeRes listChange(ListChangeReq listChange1)
        {
            return API.listChange(listChange1);
        }

        public ListCommonDeviceConfigRes listCommonDeviceConfig(ListCommonDeviceConfigReq listCommonDeviceConfig1)
        {
            return API.listCommonDeviceConfig(listCommonDeviceConfig1);
        }

        public ListCommonPhoneConfigRes listCommonPhoneConfig(ListCommonPhoneConfigReq listCommonPhoneConfig1)
        {
            return API.listCommonPhoneConfig(listCommonPhoneConfig1);
        }

        public ListCssRes listCss(ListCssReq listCss1)
        {
            return API.listCss(listCss1);
        }

        public ListCtiRoutePointRes listCtiRoutePoint(ListCtiRoutePointReq listCtiRoutePoint1)
        {
            return API.listCtiRoutePoint(listCtiRoutePoint1);
        }

        public ListDefaultDeviceProfileRes listDefaultDeviceProfile(ListDefaultDeviceProfileReq listDefaultDeviceProfile1)
        {
            return API.listDefaultDeviceProfile(listDefaultDeviceProfile1);
        }

        public ListDevicePoolRes listDevicePool(ListDevicePoolReq listDevicePool1)
        {
            return API.listDevicePool(listDevicePool1);
        }

        public ListDialPlanRes listDialPlan(ListDialPlanReq listDialPlan1)
        {
            return API.listDialPlan(listDialPlan1);
        }

        public ListDirectedCallParkRes listDirectedCallPark(ListDirectedCallParkReq listDirectedCallPark1)
        {
            return API.listDirectedCallPark(listDirectedCallPark1);
        }

        public ListIpPhoneServicesRes listIpPhoneServices(ListIpPhoneServicesReq listIpPhoneServices1)
        {
            return API.listIpPhoneServices(listIpPhoneServices1);
        }

        public ListIvrUserLocaleRes listIvrUserLocale(ListIvrUserLocaleReq listIvrUserLocale1)
        {
            return API.listIvrUserLocale(listIvrUserLocale1);
        }

        public ListLineRes listLine(ListLineReq listLine1)
        {
            return API.listLine(listLine1);
        }

        public ListLocationRes listLocation(ListLocationReq listLocation1)
        {
            return API.listLocation(listLocation1);
        }

        public ListMlppDomainRes listMlppDomain(ListMlppDomainReq listMlppDomain1)
        {
            return API.listMlppDomain(listMlppDomain1);
        }

        public ListMobilityProfileRes listMobilityProfile(ListMobilityProfileReq listMobility1)
        {
            return API.listMobilityProfile(listMobility1);
        }

        public ListMohAudioSourceRes listMohAudioSource(ListMohAudioSourceReq listMohAudioSource1)
        {
            return API.listMohAudioSource(listMohAudioSource1);
        }

        public ListPhoneRes listPhone(ListPhoneReq listPhone1)
        {
            return API.listPhone(listPhone1);
        }

        public ListPhoneButtonTemplateRes listPhoneButtonTemplate(ListPhoneButtonTemplateReq listPhoneButtonTemplate1)
        {
            return API.listPhoneButtonTemplate(listPhoneButtonTemplate1);
        }

        public ListPhoneSecurityProfileRes listPhoneSecurityProfile(ListPhoneSecurityProfileReq listPhoneSecurityProfile1)
        {
            return API.listPhoneSecurityProfile(listPhoneSecurityProfile1);
        }

        public ListPresenceGroupRes listPresenceGroup(ListPresenceGroupReq listPresenceGroup1)
        {
            return API.listPresenceGroup(listPresenceGroup1);
        }

        public ListRecordingProfileRes listRecordingProfile(ListRecordingProfileReq listRecordingProfile1)
        {
            return API.listRecordingProfile(listRecordingProfile1);
        }

        public ListRoutePartitionRes listRoutePartition(ListRoutePartitionReq listRoutePartition1)
        {
            return API.listRoutePartition(listRoutePartition1);
        }

        public ListSoftKeyTemplateRes listSoftKeyTemplate(ListSoftKeyTemplateReq listSoftKeyTemplate1)
        {
            return API.listSoftKeyTemplate(listSoftKeyTemplate1);
        }

        public ListUserRes listUser(ListUserReq listUser1)
        {
            return API.listUser(listUser1);
        }

        public ListVoiceMailProfileRes listVoiceMailProfile(ListVoiceMailProfileReq listVoiceMailProfile1)
        {
            return API.listVoiceMailProfile(listVoiceMailProfile1);
        }

        /// <summary>
        /// Removal takes a NameAndGUIDRequest rather than a type of its own; removePhone below uses
        /// the same request type.
        /// </summary>
        public StandardResponse removeCtiRoutePoint(NameAndGUIDRequest removeCtiRoutePoint1)
        {
            return API.removeCtiRoutePoint(removeCtiRoutePoint1);
        }

        public StandardResponse removePhone(NameAndGUIDRequest removePhone1)
        {
            return API.removePhone(removePhone1);
        }

        public StandardResponse updateCtiRoutePoint(UpdateCtiRoutePointReq updateCtiRoutePoint1)
        {
            return API.updateCtiRoutePoint(updateCtiRoutePoint1);
        }

        public StandardResponse updateLine(UpdateLineReq updateLine1)
        {
            return API.updateLine(updateLine1);
        }

        /// <summary>
        /// updatePhone1 must be an UpdatePhoneReq, which both NewUpdatePhoneReq overloads return;
        /// other implementations fail the cast.
        /// </summary>
        public StandardResponse updatePhone(IUpdatePhoneReq updatePhone1)
        {
            return API.updatePhone((UpdatePhoneReq)updatePhone1);
        }

        #endregion

        /// <summary>
        /// Returns a Version9 RPhone. Callers can pass it to NewGetPhoneReq or NewUpdatePhoneReq,
        /// both of which need this concrete type.
        /// </summary>
        public IRPhone NewRPhone()
        {
            return new RPhone();
        }
        /// <summary>
        /// With no template the request comes from GetPhoneReq.NewDefault. With a template, the
        /// template becomes the request's returnedTags.
        /// </summary>
        public IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate = null)
        {
            if (objTemplate == null)
            {
                return GetPhoneReq.NewDefault();
            }

            GetPhoneReq x = new GetPhoneReq();
            // The cast throws unless objTemplate is an RPhone, such as one from NewRPhone; the
            // template object itself is stored, not a copy made here.
            x.returnedTags = (RPhone)objTemplate;
            return x;
        }
        /// <summary>
        /// Builds an add-phone request whose phone is a fresh XPhone passed through
        /// AXLTransfer.NewPhoneDefault, so callers start from those values and change only the
        /// fields they need.
        /// </summary>
        public IAddPhoneReq NewAddPhoneReq()
        {
            AddPhoneReq x = new AddPhoneReq();
            // The phone is assigned before NewPhoneDefault runs because that method is given
            // x.phone, not the request.
            x.phone = new XPhone();
            AXLTransfer.NewPhoneDefault(x.phone);
            return x;
        }
        /// <summary>
        /// Starts from UpdatePhoneReq.NewEmpty, with no fields taken from an existing phone.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq()
        {
            UpdatePhoneReq x = UpdatePhoneReq.NewEmpty();
            return x;
        }
        /// <summary>
        /// Starts from the same empty request, then has AXLTransfer.ExistingPhoneToUpdatePhone copy
        /// values from existingPhone into it. A typical flow is getPhone, then this overload, then
        /// changes to the result, then updatePhone.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone)
        {
            UpdatePhoneReq x = UpdatePhoneReq.NewEmpty();
            AXLTransfer.ExistingPhoneToUpdatePhone(existingPhone, x);
            return x;
        }

        /// <summary>
        /// The interface member is named getGatewayUnitData, but it calls the client's getGateway
        /// with the request unchanged.
        /// </summary>
        public GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1)
        {
            return API.getGateway(getGatewayUnitData1);
        }
    }

}
