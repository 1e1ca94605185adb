/*
 * Adapts one AXLAPIService SOAP client to the IAXLAPIService interface by forwarding each call and
 * connection setting to it. Most operations pass their request straight through and return the
 * response as is. The phone operations accept interface types and cast them to the concrete
 * request classes, so callers should build those requests with the New… factory methods at the end
 * of the class. Url, Credentials, Proxy and PreAuthenticate live on the wrapped client, so set
 * them before calling any operation; they then apply to every later call on this instance.
 */
namespace Unique.SwitchAPI.Cisco.APIProxy.Version8
{
  using System.Net;
  using System.Security.Cryptography.X509Certificates;
  using System.Web.Services.Protocols;
  
  public class AXLAPIServiceWrapper : IAXLAPIService
  {
    /// <summary>
    /// The one client behind every property and method; it is created in the constructor and never
    /// replaced, so settings made through this wrapper stay in effect for all later calls.
    /// </summary>
    AXLAPIService API;

    public AXLAPIServiceWrapper()
    {
      // Created eagerly so that the pass-through properties below never see a null client, even
      // when read before any call.
      API=new AXLAPIService();
    }

    public System.Net.ICredentials Credentials
    {
      get => API.Credentials;
      // Writes straight to the wrapped client, which uses the value on each request it sends.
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
    public X509CertificateCollection ClientCertificates
    {
      // Get-only: the client's own collection is returned, so callers add certificates to it
      // rather than assigning a new collection.
      get => API.ClientCertificates;
    }
    public IWebProxy Proxy
    {
      get => API.Proxy;
      set => API.Proxy = value;
    }
    public SoapHttpClientProtocol SoapHttpClient
    {
      // Exposes the wrapped client as its base type, for settings not surfaced here, such as
      // Timeout.
      get => API;
    }
    //--------------------------------------------------------------
    public StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1)
    {
      // Like every operation below, this one catches nothing: a SoapException or WebException from
      // the client reaches the caller unchanged.
      return API.addCtiRoutePoint(addCtiRoutePoint1);
    }
    //--------------------------------------------------------------
    public StandardResponse addLine(AddLineReq addLine1)
    {
      return API.addLine(addLine1);
    }
    //--------------------------------------------------------------
    public StandardResponse addPhone(IAddPhoneReq addPhone1)
    {
      // The cast needs the concrete AddPhoneReq, which NewAddPhoneReq returns; any other
      // IAddPhoneReq implementation raises InvalidCastException, while null passes the cast and
      // goes on to the client.
      return API.addPhone((AddPhoneReq)addPhone1);
    }
    //--------------------------------------------------------------
    public DoAuthenticateUserRes doAuthenticateUser(DoAuthenticateUserReq doAuthenticateUser1)
    {
      return API.doAuthenticateUser(doAuthenticateUser1);
    }
    //--------------------------------------------------------------
    public ExecuteSQLQueryRes executeSQLQuery(ExecuteSQLQueryReq executeSQLQuery1)
    {
      // Forwards the query request unchanged; the wrapper adds no checking or escaping of its
      // contents.
      return API.executeSQLQuery(executeSQLQuery1);
    }
    //--------------------------------------------------------------
    public GetCtiRoutePointRes getCtiRoutePoint(GetCtiRoutePointReq getCtiRoutePoint1)
    {
      return API.getCtiRoutePoint(getCtiRoutePoint1);
    }
    //--------------------------------------------------------------
    public GetDirectedCallParkRes getDirectedCallPark(GetDirectedCallParkReq getDirectedCallPark1)
    {
      return API.getDirectedCallPark(getDirectedCallPark1);
    }
    //--------------------------------------------------------------
    public GetLineRes getLine(GetLineReq getLine1)
    {
      return API.getLine(getLine1);
    }
    //--------------------------------------------------------------
    public IGetPhoneRes getPhone(IGetPhoneReq getPhone1)
    {
      // Casts the request down to GetPhoneReq, which is what NewGetPhoneReq builds, and returns
      // the client's response through the IGetPhoneRes interface.
      return API.getPhone((GetPhoneReq)getPhone1);
    }
    //--------------------------------------------------------------
    public GetPhoneButtonTemplateRes getPhoneButtonTemplate(GetPhoneButtonTemplateReq getPhoneButtonTemplate1)
    {
      return API.getPhoneButtonTemplate(getPhoneButtonTemplate1);
    }
    //--------------------------------------------------------------
    public GetRecordingProfileRes getRecordingProfile(GetRecordingProfileReq getRecordingProfile1)
    {
      return API.getRecordingProfile(getRecordingProfile1);
    }
    //--------------------------------------------------------------
    public GetRoutePartitionRes getRoutePartition(GetRoutePartitionReq getRoutePartition1)
    {
      return API.getRoutePartition(getRoutePartition1);
    }
    //--------------------------------------------------------------
    public ListAarGroupRes listAarGroup(ListAarGroupReq listAarGroup1)
    {
      return API.listAarGroup(listAarGroup1);
    }
    //--------------------------------------------------------------
    public ListCallPickupGroupRes listCallPickupGroup(ListCallPickupGroupReq listCallPickupGroup1)
    {
      return API.listCallPickupGroup(listCallPickupGroup1);
    }
    //--------------------------------------------------------------
    public ListChangeRes listChange(ListChangeReq listChange1)
    {
      return API.listChange(listChange1);
    }
    //--------------------------------------------------------------
    public ListCommonDeviceConfigRes listCommonDeviceConfig(ListCommonDeviceConfigReq listCommonDeviceConfig1)
    {
      return API.listCommonDeviceConfig(listCommonDeviceConfig1);
    }
    //--------------------------------------------------------------
    public ListCommonPhoneConfigRes listCommonPhoneConfig(ListCommonPhoneConfigReq listCommonPhoneConfig1)
    {
      return API.listCommonPhoneConfig(listCommonPhoneConfig1);
    }
    //--------------------------------------------------------------
    public ListCssRes listCss(ListCssReq listCss1)
    {
      return API.listCss(listCss1);
    }
    //--------------------------------------------------------------
    public ListCtiRoutePointRes listCtiRoutePoint(ListCtiRoutePointReq listCtiRoutePoint1)
    {
      return API.listCtiRoutePoint(listCtiRoutePoint1);
    }
    //--------------------------------------------------------------
    public ListDefaultDeviceProfileRes listDefaultDeviceProfile(ListDefaultDeviceProfileReq listDefaultDeviceProfile1)
    {
      return API.listDefaultDeviceProfile(listDefaultDeviceProfile1);
    }
    //--------------------------------------------------------------
    public ListDevicePoolRes listDevicePool(ListDevicePoolReq listDevicePool1)
    {
      return API.listDevicePool(listDevicePool1);
    }
    //--------------------------------------------------------------
    public ListDialPlanRes listDialPlan(ListDialPlanReq listDialPlan1)
    {
      return API.listDialPlan(listDialPlan1);
    }
    //--------------------------------------------------------------
    public ListDirectedCallParkRes listDirectedCallPark(ListDirectedCallParkReq listDirectedCallPark1)
    {
      return API.listDirectedCallPark(listDirectedCallPark1);
    }
    //--------------------------------------------------------------
    public ListIpPhoneServicesRes listIpPhoneServices(ListIpPhoneServicesReq listIpPhoneServices1)
    {
      return API.listIpPhoneServices(listIpPhoneServices1);
    }
    //--------------------------------------------------------------
    public ListIvrUserLocaleRes listIvrUserLocale(ListIvrUserLocaleReq listIvrUserLocale1)
    {
      return API.listIvrUserLocale(listIvrUserLocale1);
    }
    //--------------------------------------------------------------
    public ListLineRes listLine(ListLineReq listLine1)
    {
      return API.listLine(listLine1);
    }
    //--------------------------------------------------------------
    public ListLocationRes listLocation(ListLocationReq listLocation1)
    {
      return API.listLocation(listLocation1);
    }
    //--------------------------------------------------------------
    public ListMlppDomainRes listMlppDomain(ListMlppDomainReq listMlppDomain1)
    {
      return API.listMlppDomain(listMlppDomain1);
    }
    public ListMobilityProfileRes listMobilityProfile(ListMobilityProfileReq listMobility1)
    {
      return API.listMobilityProfile(listMobility1);
    }
    //--------------------------------------------------------------
    public ListMohAudioSourceRes listMohAudioSource(ListMohAudioSourceReq listMohAudioSource1)
    {
      return API.listMohAudioSource(listMohAudioSource1);
    }
    //--------------------------------------------------------------
    public ListPhoneRes listPhone(ListPhoneReq listPhone1)
    {
      return API.listPhone(listPhone1);
    }
    //--------------------------------------------------------------

    public ListPhoneButtonTemplateRes listPhoneButtonTemplate(ListPhoneButtonTemplateReq listPhoneButtonTemplate1)
    {
      return API.listPhoneButtonTemplate(listPhoneButtonTemplate1);
    }
    //--------------------------------------------------------------

    public ListPhoneSecurityProfileRes listPhoneSecurityProfile(ListPhoneSecurityProfileReq listPhoneSecurityProfile1)
    {
      return API.listPhoneSecurityProfile(listPhoneSecurityProfile1);
    }
    //--------------------------------------------------------------

    public ListPresenceGroupRes listPresenceGroup(ListPresenceGroupReq listPresenceGroup1)
    {
      return API.listPresenceGroup(listPresenceGroup1);
    }
    //--------------------------------------------------------------

    public ListRecordingProfileRes listRecordingProfile(ListRecordingProfileReq listRecordingProfile1)
    {
      return API.listRecordingProfile(listRecordingProfile1);
    }
    //--------------------------------------------------------------

    public ListRoutePartitionRes listRoutePartition(ListRoutePartitionReq listRoutePartition1)
    {
      return API.listRoutePartition(listRoutePartition1);
    }
    //--------------------------------------------------------------
    public ListSoftKeyTemplateRes listSoftKeyTemplate(ListSoftKeyTemplateReq listSoftKeyTemplate1)
    {
      return API.listSoftKeyTemplate(listSoftKeyTemplate1);
    }
    //--------------------------------------------------------------

    public ListUserRes listUser(ListUserReq listUser1)
    {
      return API.listUser(listUser1);
    }
    public ListVoiceMailProfileRes listVoiceMailProfile(ListVoiceMailProfileReq listVoiceMailProfile1)
    {
      return API.listVoiceMailProfile(listVoiceMailProfile1);
    }

    //--------------------------------------------------------------
    public StandardResponse removeCtiRoutePoint(NameAndGUIDRequest removeCtiRoutePoint1)
    {
      // Removal takes the same NameAndGUIDRequest type as removePhone, so one request shape serves
      // both kinds of removal.
      return API.removeCtiRoutePoint(removeCtiRoutePoint1);
    }
    //--------------------------------------------------------------
    public StandardResponse removePhone(NameAndGUIDRequest removePhone1)
    {
      return API.removePhone(removePhone1);
    }
    //--------------------------------------------------------------
    public StandardResponse updateCtiRoutePoint(UpdateCtiRoutePointReq updateCtiRoutePoint1)
    {
      return API.updateCtiRoutePoint(updateCtiRoutePoint1);
    }
    //--------------------------------------------------------------
    public StandardResponse updateLine(UpdateLineReq updateLine1)
    {
      return API.updateLine(updateLine1);
    }
    //--------------------------------------------------------------
    public StandardResponse updatePhone(IUpdatePhoneReq updatePhone1)
    {
      // Casts to the concrete UpdatePhoneReq, which both NewUpdatePhoneReq overloads return; a
      // different IUpdatePhoneReq implementation throws InvalidCastException here.
      return API.updatePhone((UpdatePhoneReq)updatePhone1);
    }

    public IRPhone NewRPhone()
    {
      // Returns a concrete RPhone, so the result can later be passed to NewGetPhoneReq and survive
      // the cast to RPhone made there.
      return new RPhone();
    }

    public IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate=null)
    {
      // Without a template, GetPhoneReq.NewDefault builds the request; with one, a plain
      // GetPhoneReq is built and the template is stored as its returnedTags.
      if (objTemplate==null)
      { 
        return GetPhoneReq.NewDefault();
      }
      else
      {
        GetPhoneReq ret = new GetPhoneReq();
        // The template must be an RPhone, for example one from NewRPhone, or this cast throws;
        // every other field of ret stays at its constructed default for the caller to fill in.
        ret.returnedTags = (RPhone)objTemplate;
        return ret;
      }
    }
    public IAddPhoneReq NewAddPhoneReq()
    {
      var AddPhone = new AddPhoneReq();
      // The request's phone is assigned before NewPhoneDefault runs, so the defaults are written
      // into the same XPhone object that the request holds.
      AddPhone.phone = new XPhone();
      // NewPhoneDefault receives the phone object itself and fills it in place; its return value,
      // if it has one, is not used.
      AXLTransfer.NewPhoneDefault(AddPhone.phone);
      return AddPhone;
    }
    public IUpdatePhoneReq NewUpdatePhoneReq()
    {
      // Starts from UpdatePhoneReq.NewEmpty with nothing else filled in, leaving the caller to set
      // the fields to change.
      UpdatePhoneReq UpdatePhone = UpdatePhoneReq.NewEmpty();
      return UpdatePhone;
    }
    public IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone)
    {
      // Uses the same empty starting point as the overload above, then copies values over from the
      // existing phone.
      UpdatePhoneReq UpdatePhone = UpdatePhoneReq.NewEmpty();
      // Fills UpdatePhone in place from existingPhone; the caller may then edit fields before
      // passing the request to updatePhone.
      AXLTransfer.ExistingPhoneToUpdatePhone(existingPhone, UpdatePhone);
      return UpdatePhone;
    }

    #region NotRelatedToVoip
    public GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1)
    {
      // The public name differs from the client operation: getGatewayUnitData forwards to the
      // client's getGateway with the request unchanged.
      return API.getGateway(getGatewayUnitData1);
    }

    #endregion NotRelatedToVoip


  }
}
