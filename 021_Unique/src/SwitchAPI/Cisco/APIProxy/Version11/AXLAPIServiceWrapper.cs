/*
 * Adapts a concrete AXLAPIService SOAP client to the IAXLAPIService interface, so callers can work
 * against the interface rather than the generated proxy. Each operation forwards its request to
 * the one client created in the constructor and returns that client's result unchanged, with no
 * retry, logging or error handling. The connection properties read and write through to that same
 * client, so settings such as Url and Credentials should be in place before any operation is
 * called. Where the interface uses interface types for phone requests and results, the wrapper
 * casts to the concrete classes of this version, and factory methods build those request objects
 * with help from GetPhoneReq, UpdatePhoneReq and AXLTransfer.
 */
using System.Web.Services.Protocols;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version11
{
    public class AXLAPIServiceWrapper : IAXLAPIService
    {
        /// <summary>
        /// The single proxy instance shared by every member; a setting changed through any property
        /// applies to all later calls on this wrapper.
        /// </summary>
        AXLAPIService API;
        public AXLAPIServiceWrapper()
        {
            API = new AXLAPIService();
        }

        /// <summary>
        /// Pass-through to the proxy's credentials; the wrapper keeps no value of its own, so
        /// reading returns whatever the proxy currently holds.
        /// </summary>
        public System.Net.ICredentials Credentials
        {
            get => API.Credentials;
            set => API.Credentials = value;
        }

        public string Url
        {
            get => API.Url;
            set => API.Url = value;
        }

        public bool PreAuthenticate
        {
            get => API.PreAuthenticate;
            set => API.PreAuthenticate = value;
        }

        /// <summary>
        /// Get-only, so certificates are added by changing the collection this getter returns
        /// rather than by assigning a new one.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509CertificateCollection ClientCertificates
        {
            get => API.ClientCertificates;
        }

        public System.Net.IWebProxy Proxy
        {
            get => API.Proxy;
            set => API.Proxy = value;
        }

        /// <summary>
        /// Exposes the proxy as its SoapHttpClientProtocol base, giving callers access to settings
        /// the wrapper does not surface, such as Timeout.
        /// </summary>
        public SoapHttpClientProtocol SoapHttpClient
        {
            get => API;
        }

        /// <summary>
        /// This and the following operations forward one-to-one to the proxy; any exception it
        /// throws, such as a SoapException for a SOAP fault, passes through uncaught.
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
        /// The cast requires an AddPhoneReq, such as one made by NewAddPhoneReq; any other
        /// IAddPhoneReq implementation throws InvalidCastException before a request is sent.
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
        /// The request must be a concrete GetPhoneReq, as returned by NewGetPhoneReq; the proxy's
        /// result is handed back through the IGetPhoneRes interface.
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

        /// <summary>
        /// The parameter name differs from the method name, but the request is forwarded unchanged
        /// like the others.
        /// </summary>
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
        /// Removal calls take a NameAndGUIDRequest rather than an operation-specific request type,
        /// so the same request class serves both CTI route points and phones.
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
        /// As with addPhone, only an UpdatePhoneReq passes the cast; NewUpdatePhoneReq produces a
        /// suitable object.
        /// </summary>
        public StandardResponse updatePhone(IUpdatePhoneReq updatePhone1)
        {
            return API.updatePhone((UpdatePhoneReq)updatePhone1);
        }

        /// <summary>
        /// Returns a concrete RPhone behind the interface so that it can later be passed to
        /// NewGetPhoneReq, whose cast back to RPhone then succeeds.
        /// </summary>
        public IRPhone NewRPhone()
        {
            return new RPhone();
        }

        /// <summary>
        /// With no template the request comes from GetPhoneReq.NewDefault; with a template, that
        /// object becomes the request's returnedTags, and it must be an RPhone or the cast throws.
        /// </summary>
        public IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate = null)
        {
            if (objTemplate == null)
            {
                return GetPhoneReq.NewDefault();
            }
            else
            {
                var phon = new GetPhoneReq();
                phon.returnedTags = (RPhone)objTemplate;
                return phon;
            }
        }

        /// <summary>
        /// The XPhone is assigned to the request first and then filled in place by
        /// AXLTransfer.NewPhoneDefault, so the returned request already carries those defaults.
        /// </summary>
        public IAddPhoneReq NewAddPhoneReq()
        {
            var phone = new AddPhoneReq();
            phone.phone = new XPhone();
            AXLTransfer.NewPhoneDefault(phone.phone);
            return phone;
        }

        /// <summary>
        /// Starts from UpdatePhoneReq.NewEmpty with nothing copied in; the caller fills in the
        /// fields to change.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq()
        {
            var req = UpdatePhoneReq.NewEmpty();
            return req;
        }

        /// <summary>
        /// Builds the same empty request, then AXLTransfer.ExistingPhoneToUpdatePhone copies values
        /// from the existing phone into it, so the caller only needs to change what differs.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone)
        {
            var req = UpdatePhoneReq.NewEmpty();
            AXLTransfer.ExistingPhoneToUpdatePhone(existingPhone, req);
            return req;
        }

        /// <summary>
        /// The interface name and the proxy name differ here: getGatewayUnitData forwards to the
        /// proxy's getGateway operation with the request unchanged.
        /// </summary>
        public GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1)
        {
            return API.getGateway(getGatewayUnitData1);
        }
    }
}
