/*
 * Forwards calls to one AXLAPIService proxy that it creates itself, exposing them through
 * IAXLAPIService so callers can use a mock instead. Connection settings such as credentials, URL,
 * proxy and certificates are read from and written to that same proxy, so they apply to every call
 * made after they are set. Phone operations take interface types and cast them back to the
 * concrete proxy types. Factory methods build request objects of the concrete types those casts
 * expect.
 */
using System;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;


namespace Unique.SwitchAPI.Cisco.APIProxy.Version10
{
	/// <summary>
	/// This is a wrapper interface around the AXLCore AXLAPIService class to allow for more testable code at the cost of being harder to use within the static auto-generated proxy code.
	/// It allows the methods to be mocked (the proxies are finalized and can't be tested otherwise), and for additional static methods to be hung off the interface to support the testing.
	/// Version 10.
	/// </summary>
	public class AXLAPIServiceWrapper : IAXLAPIService
	{
		/// <summary>
		/// The only proxy instance, created in the constructor. Every property and method below
		/// reads from or calls it, so the wrapper adds no state of its own.
		/// </summary>
		private AXLAPIService API;
		public AXLAPIServiceWrapper()
		{
			API = new AXLAPIService();
		}

		/// <summary>
		/// These properties pass through to the proxy rather than keeping their own values, so
		/// setting one here is the same as setting it on the proxy.
		/// </summary>
		public ICredentials Credentials { get => API.Credentials; set => API.Credentials = value; }
		public string Url { get => API.Url; set => API.Url = value; }
		public bool PreAuthenticate { get => API.PreAuthenticate; set => API.PreAuthenticate = value; }
		/// <summary>
		/// This property is read-only. Callers add certificates to the returned collection instead
		/// of replacing the collection.
		/// </summary>
		public X509CertificateCollection ClientCertificates => API.ClientCertificates;
		public IWebProxy Proxy { get => API.Proxy; set => API.Proxy = value; }
		/// <summary>
		/// Gives access to the proxy through its SOAP client base class, so callers can change
		/// client settings that are not mirrored here, such as Timeout.
		/// </summary>
		public SoapHttpClientProtocol SoapHttpClient =>API;

		/// <summary>
		/// This method and the ones below it pass the request to the proxy unchanged and return its
		/// response. There is no try or catch, so any exception the proxy throws reaches the
		/// caller.
		/// </summary>
		public StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1) { return API.addCtiRoutePoint(addCtiRoutePoint1); }
		public StandardResponse addLine(AddLineReq addLine1) { return API.addLine(addLine1); }
		/// <summary>
		/// The interface argument is cast to AddPhoneReq. An IAddPhoneReq implemented by any other
		/// type throws InvalidCastException here, so requests should come from NewAddPhoneReq.
		/// </summary>
		public StandardResponse addPhone(IAddPhoneReq addPhone1) { return API.addPhone((AddPhoneReq)addPhone1); }
		public DoAuthenticateUserRes doAuthenticateUser(DoAuthenticateUserReq doAuthenticateUser1) { return API.doAuthenticateUser(doAuthenticateUser1); }
		public ExecuteSQLQueryRes executeSQLQuery(ExecuteSQLQueryReq executeSQLQuery1) { return API.executeSQLQuery(executeSQLQuery1); }
		public GetCtiRoutePointRes getCtiRoutePoint(GetCtiRoutePointReq getCtiRoutePoint1) { return API.getCtiRoutePoint(getCtiRoutePoint1); }
		public GetDirectedCallParkRes getDirectedCallPark(GetDirectedCallParkReq getDirectedCallPark1) { return API.getDirectedCallPark(getDirectedCallPark1); }
		public GetLineRes getLine(GetLineReq getLine1) { return API.getLine(getLine1); }
		/// <summary>
		/// The argument must be a GetPhoneReq, as produced by NewGetPhoneReq, or the cast throws.
		/// The proxy's result is returned through the IGetPhoneRes interface.
		/// </summary>
		public IGetPhoneRes getPhone(IGetPhoneReq getPhone1) { return API.getPhone((GetPhoneReq)getPhone1); }
		public GetPhoneButtonTemplateRes getPhoneButtonTemplate(GetPhoneButtonTemplateReq getPhoneButtonTemplate1) { return API.getPhoneButtonTemplate(getPhoneButtonTemplate1); }
		public GetRecordingProfileRes getRecordingProfile(GetRecordingProfileReq getRecordingProfile1) { return API.getRecordingProfile(getRecordingProfile1); }
		public GetRoutePartitionRes getRoutePartition(GetRoutePartitionReq getRoutePartition1) { return API.getRoutePartition(getRoutePartition1); }
		public ListAarGroupRes listAarGroup(ListAarGroupReq listAarGroup1) { return API.listAarGroup(listAarGroup1); }
		public ListCallPickupGroupRes listCallPickupGroup(ListCallPickupGroupReq listCallPickupGroup1) { return API.listCallPickupGroup(listCallPickupGroup1); }
		public ListChangeRes listChange(ListChangeReq listChange1) { return API.listChange(listChange1); }
		public ListCommonDeviceConfigRes listCommonDeviceConfig(ListCommonDeviceConfigReq listCommonDeviceConfig1) { return API.listCommonDeviceConfig(listCommonDeviceConfig1); }
		public ListCommonPhoneConfigRes listCommonPhoneConfig(ListCommonPhoneConfigReq listCommonPhoneConfig1) { return API.listCommonPhoneConfig(listCommonPhoneConfig1); }
		public ListCssRes listCss(ListCssReq listCss1) { return API.listCss(listCss1); }
		public ListCtiRoutePointRes listCtiRoutePoint(ListCtiRoutePointReq listCtiRoutePoint1) { return API.listCtiRoutePoint(listCtiRoutePoint1); }
		public ListDefaultDeviceProfileRes listDefaultDeviceProfile(ListDefaultDeviceProfileReq listDefaultDeviceProfile1) { return API.listDefaultDeviceProfile(listDefaultDeviceProfile1); }
		public ListDevicePoolRes listDevicePool(ListDevicePoolReq listDevicePool1) { return API.listDevicePool(listDevicePool1); }
		public ListDialPlanRes listDialPlan(ListDialPlanReq listDialPlan1) { return API.listDialPlan(listDialPlan1); }
		public ListDirectedCallParkRes listDirectedCallPark(ListDirectedCallParkReq listDirectedCallPark1) { return API.listDirectedCallPark(listDirectedCallPark1); }
		public ListIpPhoneServicesRes listIpPhoneServices(ListIpPhoneServicesReq listIpPhoneServices1) { return API.listIpPhoneServices(listIpPhoneServices1); }
		public ListIvrUserLocaleRes listIvrUserLocale(ListIvrUserLocaleReq listIvrUserLocale1) { return API.listIvrUserLocale(listIvrUserLocale1); }
		public ListLineRes listLine(ListLineReq listLine1) { return API.listLine(listLine1); }
		public ListLocationRes listLocation(ListLocationReq listLocation1) { return API.listLocation(listLocation1); }
		public ListMlppDomainRes listMlppDomain(ListMlppDomainReq listMlppDomain1) { return API.listMlppDomain(listMlppDomain1); }
		public ListMobilityProfileRes listMobilityProfile(ListMobilityProfileReq listMobility1) { return API.listMobilityProfile(listMobility1); }
		public ListMohAudioSourceRes listMohAudioSource(ListMohAudioSourceReq listMohAudioSource1) { return API.listMohAudioSource(listMohAudioSource1); }
		public ListPhoneRes listPhone(ListPhoneReq listPhone1) { return API.listPhone(listPhone1); }
		public ListPhoneButtonTemplateRes listPhoneButtonTemplate(ListPhoneButtonTemplateReq listPhoneButtonTemplate1) { return API.listPhoneButtonTemplate(listPhoneButtonTemplate1); }
		public ListPhoneSecurityProfileRes listPhoneSecurityProfile(ListPhoneSecurityProfileReq listPhoneSecurityProfile1) { return API.listPhoneSecurityProfile(listPhoneSecurityProfile1); }
		public ListPresenceGroupRes listPresenceGroup(ListPresenceGroupReq listPresenceGroup1) { return API.listPresenceGroup(listPresenceGroup1); }
		public ListRecordingProfileRes listRecordingProfile(ListRecordingProfileReq listRecordingProfile1) { return API.listRecordingProfile(listRecordingProfile1); }
		public ListRoutePartitionRes listRoutePartition(ListRoutePartitionReq listRoutePartition1) { return API.listRoutePartition(listRoutePartition1); }
		public ListSoftKeyTemplateRes listSoftKeyTemplate(ListSoftKeyTemplateReq listSoftKeyTemplate1) { return API.listSoftKeyTemplate(listSoftKeyTemplate1); }
		public ListUserRes listUser(ListUserReq listUser1) { return API.listUser(listUser1); }
		public ListVoiceMailProfileRes listVoiceMailProfile(ListVoiceMailProfileReq listVoiceMailProfile1) { return API.listVoiceMailProfile(listVoiceMailProfile1); }
		public StandardResponse removeCtiRoutePoint(NameAndGUIDRequest removeCtiRoutePoint1) { return API.removeCtiRoutePoint(removeCtiRoutePoint1); }
		public StandardResponse removePhone(NameAndGUIDRequest removePhone1) { return API.removePhone(removePhone1); }
		public StandardResponse updateCtiRoutePoint(UpdateCtiRoutePointReq updateCtiRoutePoint1) { return API.updateCtiRoutePoint(updateCtiRoutePoint1); }
		public StandardResponse updateLine(UpdateLineReq updateLine1) { return API.updateLine(updateLine1); }
		/// <summary>
		/// As with addPhone, the argument must be an UpdatePhoneReq, which both NewUpdatePhoneReq
		/// overloads return. Any other implementation fails the cast.
		/// </summary>
		public StandardResponse updatePhone(IUpdatePhoneReq updatePhone1) { return API.updatePhone((UpdatePhoneReq)updatePhone1); }

		/// <summary>
		/// Returns the concrete RPhone behind its interface, so callers can build a template
		/// without naming version-specific types. NewGetPhoneReq casts its template back to RPhone.
		/// </summary>
		public IRPhone NewRPhone() { return new RPhone(); }

		public IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate=null)
		{
			// With no template, the request comes from GetPhoneReq.NewDefault. Otherwise the
			// template becomes returnedTags and must be an RPhone, or the cast throws.
			if (objTemplate==null) { return GetPhoneReq.NewDefault(); }
			else { return new GetPhoneReq() { returnedTags = (RPhone)objTemplate }; }
		}

		public IAddPhoneReq NewAddPhoneReq()
		{	
			AddPhoneReq r=new AddPhoneReq();
			// The phone object is created before AXLTransfer.NewPhoneDefault runs because that
			// helper is given the object to fill and does not return one.
			r.phone = new XPhone(); AXLTransfer.NewPhoneDefault(r.phone);
			return r;
		}

		public IUpdatePhoneReq NewUpdatePhoneReq()
		{	
			// Starts from an empty request, so the caller must set every field the update needs.
			UpdatePhoneReq r=UpdatePhoneReq.NewEmpty();
			return r;
		}

		public IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone) 
		{
			// AXLTransfer.ExistingPhoneToUpdatePhone fills the new empty request from the given
			// phone before it is returned.
			UpdatePhoneReq r=UpdatePhoneReq.NewEmpty();  AXLTransfer.ExistingPhoneToUpdatePhone(existingPhone,r);
			return r;
		}

		/// <summary>
		/// Although named getGatewayUnitData, this method calls the proxy's getGateway operation.
		/// </summary>
		public GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1) { return API.getGateway(getGatewayUnitData1); }
	}
}
