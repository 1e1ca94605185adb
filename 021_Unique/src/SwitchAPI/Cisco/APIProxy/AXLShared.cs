using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Unique.SwitchAPI.Cisco.APIProxy
{
    // AXL contracts every API version (Version8 ... Version12) shares, and the version-neutral service interface.
    // The AXL schema is not in the repository: the service interface is the member set every AXLAPIServiceWrapper
    // implements; the phone interfaces are those of CiscoAXLInterfaces.cs; the request and response classes stand in
    // as the types the calls carry, with only the members some code names.

    /// <summary>
    /// One version's AXL service (AXLAPIServiceWrapper of Version8 ... Version12) behind one interface, so the
    /// sync code can talk to any Unified CM version.
    /// </summary>
    public interface IAXLAPIService
    {
        System.Net.ICredentials Credentials { get; set; }
        string Url { get; set; }
        bool PreAuthenticate { get; set; }
        X509CertificateCollection ClientCertificates { get; }
        IWebProxy Proxy { get; set; }
        SoapHttpClientProtocol SoapHttpClient { get; }
        StandardResponse addCtiRoutePoint(AddCtiRoutePointReq addCtiRoutePoint1);
        StandardResponse addLine(AddLineReq addLine1);
        StandardResponse addPhone(IAddPhoneReq addPhone1);
        DoAuthenticateUserRes doAuthenticateUser(DoAuthenticateUserReq doAuthenticateUser1);
        ExecuteSQLQueryRes executeSQLQuery(ExecuteSQLQueryReq executeSQLQuery1);
        GetCtiRoutePointRes getCtiRoutePoint(GetCtiRoutePointReq getCtiRoutePoint1);
        GetDirectedCallParkRes getDirectedCallPark(GetDirectedCallParkReq getDirectedCallPark1);
        GetLineRes getLine(GetLineReq getLine1);
        IGetPhoneRes getPhone(IGetPhoneReq getPhone1);
        GetPhoneButtonTemplateRes getPhoneButtonTemplate(GetPhoneButtonTemplateReq getPhoneButtonTemplate1);
        GetRecordingProfileRes getRecordingProfile(GetRecordingProfileReq getRecordingProfile1);
        GetRoutePartitionRes getRoutePartition(GetRoutePartitionReq getRoutePartition1);
        ListAarGroupRes listAarGroup(ListAarGroupReq listAarGroup1);
        ListCallPickupGroupRes listCallPickupGroup(ListCallPickupGroupReq listCallPickupGroup1);
        ListChangeRes listChange(ListChangeReq listChange1);
        ListCommonDeviceConfigRes listCommonDeviceConfig(ListCommonDeviceConfigReq listCommonDeviceConfig1);
        ListCommonPhoneConfigRes listCommonPhoneConfig(ListCommonPhoneConfigReq listCommonPhoneConfig1);
        ListCssRes listCss(ListCssReq listCss1);
        ListCtiRoutePointRes listCtiRoutePoint(ListCtiRoutePointReq listCtiRoutePoint1);
        ListDefaultDeviceProfileRes listDefaultDeviceProfile(ListDefaultDeviceProfileReq listDefaultDeviceProfile1);
        ListDevicePoolRes listDevicePool(ListDevicePoolReq listDevicePool1);
        ListDialPlanRes listDialPlan(ListDialPlanReq listDialPlan1);
        ListDirectedCallParkRes listDirectedCallPark(ListDirectedCallParkReq listDirectedCallPark1);
        ListIpPhoneServicesRes listIpPhoneServices(ListIpPhoneServicesReq listIpPhoneServices1);
        ListIvrUserLocaleRes listIvrUserLocale(ListIvrUserLocaleReq listIvrUserLocale1);
        ListLineRes listLine(ListLineReq listLine1);
        ListLocationRes listLocation(ListLocationReq listLocation1);
        ListMlppDomainRes listMlppDomain(ListMlppDomainReq listMlppDomain1);
        ListMobilityProfileRes listMobilityProfile(ListMobilityProfileReq listMobility1);
        ListMohAudioSourceRes listMohAudioSource(ListMohAudioSourceReq listMohAudioSource1);
        ListPhoneRes listPhone(ListPhoneReq listPhone1);
        ListPhoneButtonTemplateRes listPhoneButtonTemplate(ListPhoneButtonTemplateReq listPhoneButtonTemplate1);
        ListPhoneSecurityProfileRes listPhoneSecurityProfile(ListPhoneSecurityProfileReq listPhoneSecurityProfile1);
        ListPresenceGroupRes listPresenceGroup(ListPresenceGroupReq listPresenceGroup1);
        ListRecordingProfileRes listRecordingProfile(ListRecordingProfileReq listRecordingProfile1);
        ListRoutePartitionRes listRoutePartition(ListRoutePartitionReq listRoutePartition1);
        ListSoftKeyTemplateRes listSoftKeyTemplate(ListSoftKeyTemplateReq listSoftKeyTemplate1);
        ListUserRes listUser(ListUserReq listUser1);
        ListVoiceMailProfileRes listVoiceMailProfile(ListVoiceMailProfileReq listVoiceMailProfile1);
        StandardResponse removeCtiRoutePoint(NameAndGUIDRequest removeCtiRoutePoint1);
        StandardResponse removePhone(NameAndGUIDRequest removePhone1);
        StandardResponse updateCtiRoutePoint(UpdateCtiRoutePointReq updateCtiRoutePoint1);
        StandardResponse updateLine(UpdateLineReq updateLine1);
        StandardResponse updatePhone(IUpdatePhoneReq updatePhone1);
        IRPhone NewRPhone();
        IGetPhoneReq NewGetPhoneReq(IRPhone objTemplate = null);
        IAddPhoneReq NewAddPhoneReq();
        IUpdatePhoneReq NewUpdatePhoneReq();
        IUpdatePhoneReq NewUpdatePhoneReq(IRPhone existingPhone);
        GetGatewayRes getGatewayUnitData(GetGatewayReq getGatewayUnitData1);
    }

    /// <summary>
    /// An AXL request message.
    /// </summary>
    public interface IAPIRequest
    {
    }

    /// <summary>
    /// Base of the AXL request messages.
    /// </summary>
    [System.Serializable()]
    public class APIRequest : IAPIRequest
    {
    }

    /// <summary>
    /// The phone settings a new phone (IXPhone) and a phone update (IUpdatePhoneReq) share.
    /// </summary>
    public interface IAXLPhone
    {
    }

    /// <summary>
    /// A request naming one object by its name or its uuid (ItemElementName says which).
    /// </summary>
    [System.Serializable()]
    public class NameAndGUIDRequest : APIRequest, INameAndGUIDRequest
    {
        [XmlElement("name", typeof(string), Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [XmlElement("uuid", typeof(string), Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        [XmlChoiceIdentifier("ItemElementName")]
        public string Item { get; set; }

        [XmlIgnore]
        public ItemChoiceType32 ItemElementName { get; set; }
    }

    /// <summary>
    /// Copies phone settings between the version-neutral phone shapes.
    /// </summary>
    public static class AXLTransfer
    {
        /// <summary>
        /// Readies a new phone for filling in: its line list exists (empty) when the phone type has one.
        /// </summary>
        public static void NewPhoneDefault(IXPhone phone)
        {
            if (phone == null)
                throw new System.ArgumentNullException(nameof(phone));
            CreateEmptyMember(phone, "lines");
        }

        /// <summary>
        /// Copies every setting of a phone read from the switch that the update request has under the same name and
        /// type, and names the phone to update by the existing phone's uuid (or its name when it has no uuid).
        /// </summary>
        public static void ExistingPhoneToUpdatePhone(IRPhone existingPhone, IUpdatePhoneReq updatePhone)
        {
            if (existingPhone == null)
                throw new System.ArgumentNullException(nameof(existingPhone));
            if (updatePhone == null)
                throw new System.ArgumentNullException(nameof(updatePhone));
            var targetType = updatePhone.GetType();
            foreach (var source in existingPhone.GetType().GetProperties())
            {
                if (!source.CanRead || source.GetIndexParameters().Length > 0 || source.Name == "lines")
                    continue;
                var target = targetType.GetProperty(source.Name);
                if (target == null || !target.CanWrite || !target.PropertyType.IsAssignableFrom(source.PropertyType))
                    continue;
                var value = source.GetValue(existingPhone, null);
                if (value != null)
                    target.SetValue(updatePhone, value, null);
            }
            if (!string.IsNullOrEmpty(existingPhone.uuid))
            {
                updatePhone.Item = existingPhone.uuid;
                updatePhone.ItemElementName = ItemChoiceType32.uuid;
            }
            else
            {
                updatePhone.Item = existingPhone.name;
                updatePhone.ItemElementName = ItemChoiceType32.name;
            }
        }

        private static void CreateEmptyMember(object owner, string propertyName)
        {
            var property = owner.GetType().GetProperty(propertyName);
            if (property == null || !property.CanWrite || property.GetValue(owner, null) != null)
                return;
            var constructor = property.PropertyType.GetConstructor(System.Type.EmptyTypes);
            if (constructor != null)
                property.SetValue(owner, constructor.Invoke(null), null);
        }
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class AXLAPIShared
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class AddCtiRoutePointReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class AddLineReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class DoAuthenticateUserReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class DoAuthenticateUserRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ExecuteSQLQueryReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ExecuteSQLQueryRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetCtiRoutePointReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetCtiRoutePointRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetDirectedCallParkReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetDirectedCallParkRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetGatewayReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetGatewayRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetLineReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetLineRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetPhoneButtonTemplateReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetPhoneButtonTemplateRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetRecordingProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetRecordingProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetRoutePartitionReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class GetRoutePartitionRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListAarGroupReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListAarGroupRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCallPickupGroupReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCallPickupGroupRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListChangeReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListChangeRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCommonDeviceConfigReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCommonDeviceConfigRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCommonPhoneConfigReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCommonPhoneConfigRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCssReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCssRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCtiRoutePointReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListCtiRoutePointRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDefaultDeviceProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDefaultDeviceProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDevicePoolReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDevicePoolRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDialPlanReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDialPlanRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDirectedCallParkReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListDirectedCallParkRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListIpPhoneServicesReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListIpPhoneServicesRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListIvrUserLocaleReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListIvrUserLocaleRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListLineRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListLocationRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMlppDomainReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMlppDomainRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMobilityProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMobilityProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMohAudioSourceReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListMohAudioSourceRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneButtonTemplateReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneButtonTemplateRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneSecurityProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPhoneSecurityProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPresenceGroupReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListPresenceGroupRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListRecordingProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListRecordingProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListRoutePartitionReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListRoutePartitionRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListSoftKeyTemplateReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListSoftKeyTemplateRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListUserReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListUserRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListVoiceMailProfileReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class ListVoiceMailProfileRes
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RAddOnModule
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RBLFDirectedCallPark
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RBusyLampField
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RPhoneConfidentialAccess
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RPhoneCurrentConfig
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RPhoneLines
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RSpeeddial
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class RSubscribedService
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class StandardResponse
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class UpdateCtiRoutePointReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class UpdateLineReq
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class UpdatePhoneReqConfidentialAccess
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class UpdatePhoneReqLines
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class WelbeNex
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class XLoadInformation
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class XPhoneConfidentialAccess
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class XPhoneLines
    {
    }

    /// <remarks>AXL contract the calls carry; no code reads a member of it.</remarks>
    [System.Serializable()]
    public partial class XVendorConfig
    {
    }
}
