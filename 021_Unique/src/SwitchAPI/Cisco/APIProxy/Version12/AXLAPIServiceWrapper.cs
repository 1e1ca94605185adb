/*
 * Puts the generated SOAP proxy behind the IAXLAPIService interface so callers can depend on the
 * interface instead of the concrete proxy class. Each wrapper owns one proxy instance. Connection
 * settings such as Url, Credentials and Proxy are read and written straight through to that
 * instance, and every operation forwards to the proxy method with the same request. Operations
 * whose interface uses an interface type for the phone request cast it back to the concrete class.
 * Faults and transport errors raised by the proxy are not caught, so they reach the caller
 * unchanged.
 */
using System;

namespace Unique.SwitchAPI.Cisco.APIProxy.Version12
{
    public class AXLAPIServiceWrapper : IAXLAPIService
    {
        /// <summary>
        /// The single proxy that every property and operation uses, so a setting changed once
        /// applies to all later calls made through this wrapper.
        /// </summary>
        private AXLAPIService API;

        /// <summary>
        /// The proxy's own constructor supplies a default Url, so callers normally set Url before
        /// making the first call.
        /// </summary>
        public AXLAPIServiceWrapper()
        {
            API = new AXLAPIService();
        }

        /// <summary>
        /// Passed straight to the proxy, which uses these credentials to authenticate each HTTP
        /// request.
        /// </summary>
        public System.Net.ICredentials Credentials 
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
        /// When true, the proxy sends the authentication header with the first request instead of
        /// waiting for the server to issue a challenge.
        /// </summary>
        public Boolean PreAuthenticate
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
        /// Has no setter because the proxy's collection is returned as it is, so callers add
        /// certificates to it instead of replacing it.
        /// </summary>
        public System.Security.Cryptography.X509Certificates.X509CertificateCollection ClientCertificates { get => API.ClientCertificates; }

        public System.Net.IWebProxy Proxy { get => API.Proxy; set => API.Proxy = value; }

        /// <summary>
        /// Returns the same proxy object, not a copy, so any protocol setting changed through it,
        /// such as a timeout, also affects every wrapped call.
        /// </summary>
        public System.Web.Services.Protocols.SoapHttpClientProtocol SoapHttpClient => ((System.Web.Services.Protocols.SoapHttpClientProtocol)API);

        public StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1)
        {
            return API.addCtiRoutePoint(addCtiRoutePoint1);
        }

        public StandardResponse addLine(AddLineReq addLine1)
        {
            return API.addLine(addLine1);
        }

        /// <summary>
        /// The cast requires an AddPhoneReq, such as the one NewAddPhoneReq builds. Any other
        /// implementation of IAddPhoneReq throws InvalidCastException before a request is sent.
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
        /// The request must be a GetPhoneReq or the cast throws. The concrete GetPhoneRes from the
        /// proxy is returned through its IGetPhoneRes interface.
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
        /// As with addPhone, only an UpdatePhoneReq gets past the cast, which is what both
        /// NewUpdatePhoneReq overloads return.
        /// </summary>
        public StandardResponse updatePhone(IUpdatePhoneReq updatePhone1)
        {
            return API.updatePhone((UpdatePhoneReq)updatePhone1);
        }
        #region Extra convenience methods

        /// <summary>
        /// Gives callers a blank RPhone through its interface, suitable as the template for
        /// NewGetPhoneReq.
        /// </summary>
        public IRPhone NewRPhone()
        {
            return new RPhone();
        }


        /// <summary>
        /// The two branches build different requests. With no template it uses
        /// GetPhoneReq.NewDefault. With a template it starts from a plain new GetPhoneReq and
        /// stores the template as returnedTags. The template must be an RPhone, for example one
        /// from NewRPhone, or the cast throws.
        /// </summary>
        public IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate = null)
        {
            if (objTemplate == null) {
                return GetPhoneReq.NewDefault();
            } else {
                GetPhoneReq objGetPhoneReq = new GetPhoneReq();
                objGetPhoneReq.returnedTags = (RPhone)objTemplate;
                return objGetPhoneReq;
            }
        }

        /// <summary>
        /// The XPhone is attached to the request before AXLTransfer.NewPhoneDefault receives it, so
        /// the defaults that call applies end up on the phone the request will send.
        /// </summary>
        public IAddPhoneReq NewAddPhoneReq()
        {
            var objAddPhoneReq = new AddPhoneReq();
            objAddPhoneReq.phone = new XPhone();
            AXLTransfer.NewPhoneDefault(objAddPhoneReq.phone);
            return objAddPhoneReq;
        }


        /// <summary>
        /// Returns an empty update request. The caller fills in whichever fields should change
        /// before passing it to updatePhone.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq()
        {
            UpdatePhoneReq objReq = UpdatePhoneReq.NewEmpty();
            return objReq;
        }

        /// <summary>
        /// Starts from the same empty request as the other overload, then
        /// AXLTransfer.ExistingPhoneToUpdatePhone copies values from the existing phone into it. A
        /// phone read with getPhone can therefore be edited and sent back with updatePhone.
        /// </summary>
        public IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone)
        {
            UpdatePhoneReq objReq = UpdatePhoneReq.NewEmpty();
            AXLTransfer.ExistingPhoneToUpdatePhone(existingPhone, objReq);
            return objReq;
        }

        /// <summary>
        /// The interface name differs from the operation it calls. This method sends the request to
        /// the proxy's getGateway, which posts the getGateway SOAP operation.
        /// </summary>
        public GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1)
        {
            return API.getGateway(getGatewayUnitData1);
        }

        #endregion


    }
}
