using System.Web.Services;
using System.Xml.Serialization;
using Unique;
using Unique.CIT.LibraryBase;
using WelbeNex;
using System.Web.Services.Protocols;

using System.ComponentModel;
namespace Unique.SwitchAPI.Cisco.APIProxy.Version12 {
    using System.Diagnostics;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "12.5.1.11005")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [WebServiceBindingAttribute(Name="AXLAPIBinding", Namespace="http://www.cisco.com/AXL/API/12.0")]
    public partial class AXLAPIService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        public AXLAPIService() {
            this.Url = "https://203.0.113.10:8443/axl/";
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1) {
            object[] results = this.Invoke("addCtiRoutePoint", new object[] {
                        addCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse addLine(AddLineReq addLine1) {
            object[] results = this.Invoke("addLine", new object[] {
                        addLine1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse addPhone(AddPhoneReq addPhone1) {
            object[] results = this.Invoke("addPhone", new object[] {
                        addPhone1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public DoAuthenticateUserRes doAuthenticateUser(DoAuthenticateUserReq doAuthenticateUser1) {
            object[] results = this.Invoke("doAuthenticateUser", new object[] {
                        doAuthenticateUser1});
            return ((DoAuthenticateUserRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ExecuteSQLQueryRes executeSQLQuery(ExecuteSQLQueryReq executeSQLQuery1) {
            object[] results = this.Invoke("executeSQLQuery", new object[] {
                        executeSQLQuery1});
            return ((ExecuteSQLQueryRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetCtiRoutePointRes getCtiRoutePoint(GetCtiRoutePointReq getCtiRoutePoint1) {
            object[] results = this.Invoke("getCtiRoutePoint", new object[] {
                        getCtiRoutePoint1});
            return ((GetCtiRoutePointRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetDirectedCallParkRes getDirectedCallPark(GetDirectedCallParkReq getDirectedCallPark1) {
            object[] results = this.Invoke("getDirectedCallPark", new object[] {
                        getDirectedCallPark1});
            return ((GetDirectedCallParkRes)(results[0]));
        }

        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetGatewayRes getGateway(GetGatewayReq getGateway1) {
            object[] results = this.Invoke("getGateway", new object[] {
                        getGateway1});
            return ((GetGatewayRes)(results[0]));
        }

        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetLineRes getLine(GetLineReq getLine1) {
            object[] results = this.Invoke("getLine", new object[] {
                        getLine1});
            return ((GetLineRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetPhoneRes getPhone(GetPhoneReq getPhone1) {
            object[] results = this.Invoke("getPhone", new object[] {
                        getPhone1});
            return ((GetPhoneRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetPhoneButtonTemplateRes getPhoneButtonTemplate(GetPhoneButtonTemplateReq getPhoneButtonTemplate1) {
            object[] results = this.Invoke("getPhoneButtonTemplate", new object[] {
                        getPhoneButtonTemplate1});
            return ((GetPhoneButtonTemplateRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetRecordingProfileRes getRecordingProfile(GetRecordingProfileReq getRecordingProfile1) {
            object[] results = this.Invoke("getRecordingProfile", new object[] {
                        getRecordingProfile1});
            return ((GetRecordingProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public GetRoutePartitionRes getRoutePartition(GetRoutePartitionReq getRoutePartition1) {
            object[] results = this.Invoke("getRoutePartition", new object[] {
                        getRoutePartition1});
            return ((GetRoutePartitionRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [SoapDocumentMethodAttribute("http://www.cisco.com/AXL/API/12.0/listAarGroup", RequestNamespace="http://www.cisco.com/AXL/API/12.0", ResponseNamespace="http://www.cisco.com/AXL/API/12.0")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListAarGroupRes listAarGroup(ListAarGroupReq listAarGroup1) {
            object[] results = this.Invoke("listAarGroup", new object[] {
                        listAarGroup1});
            return ((ListAarGroupRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListCallPickupGroupRes listCallPickupGroup(ListCallPickupGroupReq listCallPickupGroup1) {
            object[] results = this.Invoke("listCallPickupGroup", new object[] {
                        listCallPickupGroup1});
            return ((ListCallPickupGroupRes)(results[0]));
        }

        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListChangeRes listChange(ListChangeReq listChange1) {
            object[] results = this.Invoke("listChange", new object[] {
                        listChange1});
            return ((ListChangeRes)(results[0]));
        }
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListCommonDeviceConfigRes listCommonDeviceConfig(ListCommonDeviceConfigReq listCommonDeviceConfig1) {
            object[] results = this.Invoke("listCommonDeviceConfig", new object[] {
                        listCommonDeviceConfig1});
            return ((ListCommonDeviceConfigRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListCommonPhoneConfigRes listCommonPhoneConfig(ListCommonPhoneConfigReq listCommonPhoneConfig1) {
            object[] results = this.Invoke("listCommonPhoneConfig", new object[] {
                        listCommonPhoneConfig1});
            return ((ListCommonPhoneConfigRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListCssRes listCss(ListCssReq listCss1) {
            object[] results = this.Invoke("listCss", new object[] {
                        listCss1});
            return ((ListCssRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListCtiRoutePointRes listCtiRoutePoint(ListCtiRoutePointReq listCtiRoutePoint1) {
            object[] results = this.Invoke("listCtiRoutePoint", new object[] {
                        listCtiRoutePoint1});
            return ((ListCtiRoutePointRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListDefaultDeviceProfileRes listDefaultDeviceProfile(ListDefaultDeviceProfileReq listDefaultDeviceProfile1) {
            object[] results = this.Invoke("listDefaultDeviceProfile", new object[] {
                        listDefaultDeviceProfile1});
            return ((ListDefaultDeviceProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListDevicePoolRes listDevicePool(ListDevicePoolReq listDevicePool1) {
            object[] results = this.Invoke("listDevicePool", new object[] {
                        listDevicePool1});
            return ((ListDevicePoolRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListDialPlanRes listDialPlan(ListDialPlanReq listDialPlan1) {
            object[] results = this.Invoke("listDialPlan", new object[] {
                        listDialPlan1});
            return ((ListDialPlanRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListDirectedCallParkRes listDirectedCallPark(ListDirectedCallParkReq listDirectedCallPark1) {
            object[] results = this.Invoke("listDirectedCallPark", new object[] {
                        listDirectedCallPark1});
            return ((ListDirectedCallParkRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListIpPhoneServicesRes listIpPhoneServices(ListIpPhoneServicesReq listIpPhoneServices1) {
            object[] results = this.Invoke("listIpPhoneServices", new object[] {
                        listIpPhoneServices1});
            return ((ListIpPhoneServicesRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListIvrUserLocaleRes listIvrUserLocale(ListIvrUserLocaleReq listIvrUserLocale1) {
            object[] results = this.Invoke("listIvrUserLocale", new object[] {
                        listIvrUserLocale1});
            return ((ListIvrUserLocaleRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListLineRes listLine(ListLineReq listLine1) {
            object[] results = this.Invoke("listLine", new object[] {
                        listLine1});
            return ((ListLineRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListLocationRes listLocation(ListLocationReq listLocation1) {
            object[] results = this.Invoke("listLocation", new object[] {
                        listLocation1});
            return ((ListLocationRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListMlppDomainRes listMlppDomain(ListMlppDomainReq listMlppDomain1) {
            object[] results = this.Invoke("listMlppDomain", new object[] {
                        listMlppDomain1});
            return ((ListMlppDomainRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public Unique.SwitchAPI.Cisco.APIProxy.Version12.ListMobilityProfileRes listMobilityProfile(ListMobilityProfileReq listMobility1) {
            object[] results = this.Invoke("listMobilityProfile", new object[] {
                        listMobility1});
            return ((ListMobilityProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListMohAudioSourceRes listMohAudioSource(ListMohAudioSourceReq listMohAudioSource1) {
            object[] results = this.Invoke("listMohAudioSource", new object[] {
                        listMohAudioSource1});
            return ((ListMohAudioSourceRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListPhoneRes listPhone(ListPhoneReq listPhone1) {
            object[] results = this.Invoke("listPhone", new object[] {
                        listPhone1});
            return ((ListPhoneRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListPhoneButtonTemplateRes listPhoneButtonTemplate(ListPhoneButtonTemplateReq listPhoneButtonTemplate1) {
            object[] results = this.Invoke("listPhoneButtonTemplate", new object[] {
                        listPhoneButtonTemplate1});
            return ((ListPhoneButtonTemplateRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListPhoneSecurityProfileRes listPhoneSecurityProfile(ListPhoneSecurityProfileReq listPhoneSecurityProfile1) {
            object[] results = this.Invoke("listPhoneSecurityProfile", new object[] {
                        listPhoneSecurityProfile1});
            return ((ListPhoneSecurityProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListPresenceGroupRes listPresenceGroup(ListPresenceGroupReq listPresenceGroup1) {
            object[] results = this.Invoke("listPresenceGroup", new object[] {
                        listPresenceGroup1});
            return ((ListPresenceGroupRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListRecordingProfileRes listRecordingProfile(ListRecordingProfileReq listRecordingProfile1) {
            object[] results = this.Invoke("listRecordingProfile", new object[] {
                        listRecordingProfile1});
            return ((ListRecordingProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListRoutePartitionRes listRoutePartition(ListRoutePartitionReq listRoutePartition1) {
            object[] results = this.Invoke("listRoutePartition", new object[] {
                        listRoutePartition1});
            return ((ListRoutePartitionRes)(results[0]));
        }

        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListSoftKeyTemplateRes listSoftKeyTemplate(ListSoftKeyTemplateReq listSoftKeyTemplate1) {
            object[] results = this.Invoke("listSoftKeyTemplate", new object[] {
                        listSoftKeyTemplate1});
            return ((ListSoftKeyTemplateRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListUserRes listUser(ListUserReq listUser1) {
            object[] results = this.Invoke("listUser", new object[] {
                        listUser1});
            return ((ListUserRes)(results[0]));
        }

        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public ListVoiceMailProfileRes listVoiceMailProfile(ListVoiceMailProfileReq listVoiceMailProfile1) {
            object[] results = this.Invoke("listVoiceMailProfile", new object[] {
                        listVoiceMailProfile1});
            return ((ListVoiceMailProfileRes)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse removeCtiRoutePoint(NameAndGUIDRequest removeCtiRoutePoint1) {
            object[] results = this.Invoke("removeCtiRoutePoint", new object[] {
                        removeCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse removePhone(NameAndGUIDRequest removePhone1) {
            object[] results = this.Invoke("removePhone", new object[] {
                        removePhone1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse updateCtiRoutePoint(UpdateCtiRoutePointReq updateCtiRoutePoint1) {
            object[] results = this.Invoke("updateCtiRoutePoint", new object[] {
                        updateCtiRoutePoint1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse updateLine(UpdateLineReq updateLine1) {
            object[] results = this.Invoke("updateLine", new object[] {
                        updateLine1});
            return ((StandardResponse)(results[0]));
        }
        
        [SoapHeaderAttribute("Credentials")]
        [return: System.Xml.Serialization.XmlElementAttribute("return")]
        public StandardResponse updatePhone(UpdatePhoneReq updatePhone1) {
            object[] results = this.Invoke("updatePhone", new object[] {
                        updatePhone1});
            return ((StandardResponse)(results[0]));
        }
    }
}
