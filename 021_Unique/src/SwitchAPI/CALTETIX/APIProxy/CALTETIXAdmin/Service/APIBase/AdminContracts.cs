namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
{
    using System;

    // Data contracts of the CALTETIX admin service that the APIv85/APIv91 proxies name. The service's WSDL is not in
    // the repository: members are written only where code names them (ConfigResult.Success/InvalidOperation, the
    // LineParameterName cases SwitchLineParameterUtility reads, the ConfigObjectType names ServiceManager<T> parses
    // from its type argument); the other contracts stand in as the types the proxies carry, as AddressType does.

    /// <remarks>Outcome of every admin call; Success is the only result the proxies accept, InvalidOperation marks an operation the object type does not support.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum ConfigResult
    {
        Success,
        InvalidOperation,
    }

    /// <remarks>Kind of configuration object a get/list/remove call addresses; the names equal the contract classes (ServiceManager&lt;T&gt; parses typeof(T).Name).</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum ConfigObjectType
    {
        DIDMap,
        Address,
        AddressGroup,
        AddressGroupAssociation,
        CollaborationSettings,
        DeviceDetails,
        LAN,
        LocalizationSetting,
        MediaServer,
        MulticastGroup,
        OAIAssociation,
        OAIDestination,
        PickupGroup,
        Profile,
        RecordAddressGroupRight,
        RecordAddressRight,
        SoftTrunk,
        Station,
        TelephonyArea,
        Trunk,
        User,
        UserGroup,
        UserGroupAssociation,
        Zone,
    }

    /// <remarks>Name of one station line parameter the switch reports (SwitchLineParameterUtility maps each to a CALTETIXStationLineParameter field).</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum LineParameterName
    {
        Account,
        LineLabel,
        LineKeys,
        PrimaryRegistrarAddress,
        SecondaryRegistrarAddress,
        OutboundProxyAddress,
        BackupServerAddress,
        BackupServerOutboundProxyAddress,
        VMAddress,
        PhoneCertificate,
        ServiceURL,
        CorporateDirectoryURL,
        IdleScreenURL,
        RefreshRate,
        PrimaryRegistrarAddressType,
        PrimaryRegistrarPort,
        PrimaryRegistrarTransportType,
        SecondaryRegistrarPort,
        OutboundProxyAddressType,
        OutboundProxyPort,
        OutboundProxyTransportType,
        BackupServerEnabled,
        BackupServerPort,
        RegistrationExpiry,
        MWIEnabled,
        InstantMsgEnabled,
        ShowMissedCall,
        OneTouchVM,
        ServerCertificateValidationOverrideSystemSetting,
        ServerCertificateValidation,
        PhoneCertificateOverrideSystemSetting,
        SMPOutOfRangeTimer,
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum SignallingModeType
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum Protocol
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum LocalizationAddressType
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum ISDNProtocols
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum Framing
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum Coding
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum TrunkSignallingType
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum TrunkOfferingType
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum LineTypes
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum DialingRuleType
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum DayOfWeek
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum DataEncoding
    {
    }

    /// <remarks>Value carried by the trunk, dialing-rule and localization contracts; no code names a member.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum ChannelAllocationType
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class Address
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class AddressGroup
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class AddressGroupAssociation
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class LAN
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class LocalizationSetting
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class MulticastGroup
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class PickupGroup
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class Profile
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class RecordAddressGroupRight
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class RecordAddressRight
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class TelephonyArea
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class User
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class UserGroup
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class UserGroupAssociation
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class UserAgent
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class StationAddress
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class ForwardingProfile
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class EmergencyGroup
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class DomainUser
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class CollaborationMeetingDetails
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class CodecOverride
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class Authorization
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class ServiceProvider
    {
    }

    /// <remarks>Contract the admin calls carry; no code reads a member of it.</remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public partial class LicenseValueList
    {
    }
}
