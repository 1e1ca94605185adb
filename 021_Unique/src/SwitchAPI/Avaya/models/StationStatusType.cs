using System.Xml.Serialization;

namespace Unique.SwitchAPI.Avaya.models
{

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.3752.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://xml.avaya.com/sms")]
public class StationStatusType : object, System.ComponentModel.INotifyPropertyChanged {
    
    private string administered_TypeField;
    
    private string connected_TypeField;
    
    private string extensionField;
    
    private string portField;
    
    private string service_StateField;
    
    private string call_ParkedField;
    
    private string tCP_Signal_StatusField;
    
    private string parameter_DownloadField;
    
    private string sAC_ActivatedField;
    
    private string ring_Cut_Off_ActField;
    
    private string active_Coverage_OptionField;
    
    private string service_Link_PortField;
    
    private string service_Link_ExtField;
    
    private string audio_ServiceField;
    
    private string mM_Conference_IDField;
    
    private string mM_Endpoint_IDField;
    
    private string message_WaitingField;
    
    private string mobility_StateField;
    
    private string access_RightsField;
    
    private string key_AllocationField;
    
    private string connected_PortsField;
    
    private string multimedia_Service_Link_ModeField;
    
    private string eC500_StatusField;
    
    private string off_PBX_Service_StateField;
    
    private string limit_Incoming_CallsField;
    
    private string multimedia_ModeField;
    
    private string user_Cntrl_RestrField;
    
    private string group_Cntrl_RestrField;
    
    private string awaken_AtField;
    
    private string user_DNDField;
    
    private string group_DNDField;
    
    private string room_StatusField;
    
    private string part_ID_NumberField;
    
    private string serial_NumberField;
    
    private string fW_VersionField;
    
    private string station_Lock_ActiveField;
    
    private string tOD_Station_LockField;
    
    private string cF_Destination_ExtField;
    
    private string internal_UnconditionalField;
    
    private string internal_BusyField;
    
    private string internal_No_ReplyField;
    
    private string external_UnconditionalField;
    
    private string external_BusyField;
    
    private string external_No_ReplyField;
    
    private string switch_End_IP_Signaling_LocField;
    
    private string iP_Signaling_Switch_End_IP_AddressField;
    
    private string iP_Signaling_Switch_End_PortField;
    
    private string iP_Signaling_Set_End_IP_AddressField;
    
    private string iP_Signaling_Set_End_PortField;
    
    private string audio_Channel_CodecField;
    
    private string audio_Channel_Other_End_IP_AddressField;
    
    private string audio_Channel_Other_End_PortField;
    
    private string audio_Channel_Set_End_IP_AddressField;
    
    private string audio_Channel_Set_End_PortField;
    
    private string audio_Channel_Other_End_Network_RegionField;
    
    private string audio_Channel_Set_End_Network_RegionField;
    
    private string audio_Channel_Audio_Connection_TypeField;
    
    private string mac_Address_3_xField;
    
    private string mac_Address_4_xField;
    
    private string iP_Endpoint_Data_PortField;
    
    private string product_ID_ReleaseField;
    
    private string h245_TunneledField;
    
    private string registration_StatusField;

    private string authentication_TypeField;
    
    private string dependency_ModeField;
    
    private string native_NAT_AddressField;
    
    private string aLG_NAT_WAN_AddressField;
    
    private string shd_PortField;
    
    private string shd_TCP_Signal_StatusField;
    
    private string shd_Product_ID_ReleaseField;
    
    private string shd_Product_VersionField;
    
    private string shd_H245_TunneledField;
    
    private string shd_Registration_StatusField;
    
    private string shd_MAC_AddressField;
    
    private string shd_Authentication_TypeField;
    
    private string shd_Dependency_ModeField;
    
    private string shd_Native_NAT_AddressField;
    
    private string shd_ALG_NAT_WAN_AddressField;
    
    private string shd2_PortField;
    
    private string shd2_TCP_Signal_StatusField;
    
    private string shd2_Product_ID_ReleaseField;
    
    private string shd2_Product_VersionField;
    
    private string shd2_H245_TunneledField;
    
    private string shd2_Registration_StatusField;
    
    private string shd2_MAC_AddressField;
    
    private string shd2_Authentication_TypeField;
    
    private string shd2_Dependency_ModeField;
    
    private string shd2_Native_NAT_AddressField;
    
    private string shd2_ALG_NAT_WAN_AddressField;
    
    private string on_ACD_CallField;
    
    private string occupancyField;
    
    private arrayType[] src_PortField;
    
    private arrayType[] dst_PortField;
    
    private arrayType[] tPD_1Field;
    
    private arrayType[] tPD_2Field;
    
    private arrayType[] tPD_3Field;
    
    private arrayType[] tPD_4Field;
    
    private arrayType[] tPD_5Field;
    
    private arrayType[] tPD_6Field;
    
    private arrayType[] tPD_7Field;
    
    private arrayType[] tPD_8Field;
    
    private arrayType[] tPD_9Field;
    
    private arrayType[] tPD_10Field;
    
    private arrayType[] tPD_11Field;
    
    private arrayType[] tPD_12Field;
    
    private arrayType[] tPD_13Field;
    
    private arrayType[] tPD_14Field;
    
    private arrayType[] tPD_15Field;
    
    private arrayType[] tPD_16Field;
    
    private arrayType[] tPD_17Field;
    
    private arrayType[] tPD_18Field;
    
    private arrayType[] tPD_19Field;
    
    private arrayType[] tPD_20Field;
    
    private arrayType[] tPD_21Field;
    
    private arrayType[] tPD_22Field;
    
    private arrayType[] tPD_23Field;
    
    private arrayType[] tPD_24Field;
    
    private arrayType[] tPD_25Field;
    
    private arrayType[] tPD_26Field;
    
    private arrayType[] tPD_27Field;
    
    private arrayType[] tPD_28Field;
    
    private arrayType[] tPD_29Field;
    
    private arrayType[] tPD_30Field;
    
    private arrayType[] tPD_31Field;
    
    private arrayType[] tPD_32Field;
    
    private arrayType[] aCD_GrpField;
    
    private arrayType[] aCD_ModField;

    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=0)]
    public string Administered_Type
    {
        get {
            return this.administered_TypeField;
        }
        set {
            this.administered_TypeField = value;
            this.RaisePropertyChanged("Administered_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=1)]
    public string Connected_Type
    {
        get {
            return this.connected_TypeField;
        }
        set {
            this.connected_TypeField = value;
            this.RaisePropertyChanged("Connected_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=2)]
    public string Extension
    {
        get {
            return this.extensionField;
        }
        set {
            this.extensionField = value;
            this.RaisePropertyChanged("Extension");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=3)]
    public string Port
    {
        get {
            return this.portField;
        }
        set {
            this.portField = value;
            this.RaisePropertyChanged("Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=4)]
    public string Service_State
    {
        get {
            return this.service_StateField;
        }
        set {
            this.service_StateField = value;
            this.RaisePropertyChanged("Service_State");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=5)]
    public string Call_Parked
    {
        get {
            return this.call_ParkedField;
        }
        set {
            this.call_ParkedField = value;
            this.RaisePropertyChanged("Call_Parked");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=6)]
    public string TCP_Signal_Status
    {
        get {
            return this.tCP_Signal_StatusField;
        }
        set {
            this.tCP_Signal_StatusField = value;
            this.RaisePropertyChanged("TCP_Signal_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=7)]
    public string Parameter_Download
    {
        get {
            return this.parameter_DownloadField;
        }
        set {
            this.parameter_DownloadField = value;
            this.RaisePropertyChanged("Parameter_Download");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=8)]
    public string SAC_Activated
    {
        get {
            return this.sAC_ActivatedField;
        }
        set {
            this.sAC_ActivatedField = value;
            this.RaisePropertyChanged("SAC_Activated");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=9)]
    public string Ring_Cut_Off_Act
    {
        get {
            return this.ring_Cut_Off_ActField;
        }
        set {
            this.ring_Cut_Off_ActField = value;
            this.RaisePropertyChanged("Ring_Cut_Off_Act");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=10)]
    public string Active_Coverage_Option
    {
        get {
            return this.active_Coverage_OptionField;
        }
        set {
            this.active_Coverage_OptionField = value;
            this.RaisePropertyChanged("Active_Coverage_Option");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=11)]
    public string Service_Link_Port
    {
        get {
            return this.service_Link_PortField;
        }
        set {
            this.service_Link_PortField = value;
            this.RaisePropertyChanged("Service_Link_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=12)]
    public string Service_Link_Ext
    {
        get {
            return this.service_Link_ExtField;
        }
        set {
            this.service_Link_ExtField = value;
            this.RaisePropertyChanged("Service_Link_Ext");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=13)]
    public string Audio_Service
    {
        get {
            return this.audio_ServiceField;
        }
        set {
            this.audio_ServiceField = value;
            this.RaisePropertyChanged("Audio_Service");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=14)]
    public string MM_Conference_ID
    {
        get {
            return this.mM_Conference_IDField;
        }
        set {
            this.mM_Conference_IDField = value;
            this.RaisePropertyChanged("MM_Conference_ID");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=15)]
    public string MM_Endpoint_ID
    {
        get {
            return this.mM_Endpoint_IDField;
        }
        set {
            this.mM_Endpoint_IDField = value;
            this.RaisePropertyChanged("MM_Endpoint_ID");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=16)]
    public string Message_Waiting
    {
        get {
            return this.message_WaitingField;
        }
        set {
            this.message_WaitingField = value;
            this.RaisePropertyChanged("Message_Waiting");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=17)]
    public string Mobility_State
    {
        get {
            return this.mobility_StateField;
        }
        set {
            this.mobility_StateField = value;
            this.RaisePropertyChanged("Mobility_State");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=18)]
    public string Access_Rights
    {
        get {
            return this.access_RightsField;
        }
        set {
            this.access_RightsField = value;
            this.RaisePropertyChanged("Access_Rights");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=19)]
    public string Key_Allocation
    {
        get {
            return this.key_AllocationField;
        }
        set {
            this.key_AllocationField = value;
            this.RaisePropertyChanged("Key_Allocation");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=20)]
    public string Connected_Ports
    {
        get {
            return this.connected_PortsField;
        }
        set {
            this.connected_PortsField = value;
            this.RaisePropertyChanged("Connected_Ports");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=21)]
    public string Multimedia_Service_Link_Mode
    {
        get {
            return this.multimedia_Service_Link_ModeField;
        }
        set {
            this.multimedia_Service_Link_ModeField = value;
            this.RaisePropertyChanged("Multimedia_Service_Link_Mode");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=22)]
    public string EC500_Status
    {
        get {
            return this.eC500_StatusField;
        }
        set {
            this.eC500_StatusField = value;
            this.RaisePropertyChanged("EC500_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=23)]
    public string Off_PBX_Service_State
    {
        get {
            return this.off_PBX_Service_StateField;
        }
        set {
            this.off_PBX_Service_StateField = value;
            this.RaisePropertyChanged("Off_PBX_Service_State");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=24)]
    public string Limit_Incoming_Calls
    {
        get {
            return this.limit_Incoming_CallsField;
        }
        set {
            this.limit_Incoming_CallsField = value;
            this.RaisePropertyChanged("Limit_Incoming_Calls");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=25)]
    public string Multimedia_Mode
    {
        get {
            return this.multimedia_ModeField;
        }
        set {
            this.multimedia_ModeField = value;
            this.RaisePropertyChanged("Multimedia_Mode");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=26)]
    public string User_Cntrl_Restr
    {
        get {
            return this.user_Cntrl_RestrField;
        }
        set {
            this.user_Cntrl_RestrField = value;
            this.RaisePropertyChanged("User_Cntrl_Restr");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=27)]
    public string Group_Cntrl_Restr
    {
        get {
            return this.group_Cntrl_RestrField;
        }
        set {
            this.group_Cntrl_RestrField = value;
            this.RaisePropertyChanged("Group_Cntrl_Restr");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=28)]
    public string Awaken_At
    {
        get {
            return this.awaken_AtField;
        }
        set {
            this.awaken_AtField = value;
            this.RaisePropertyChanged("Awaken_At");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=29)]
    public string User_DND
    {
        get {
            return this.user_DNDField;
        }
        set {
            this.user_DNDField = value;
            this.RaisePropertyChanged("User_DND");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=30)]
    public string Group_DND
    {
        get {
            return this.group_DNDField;
        }
        set {
            this.group_DNDField = value;
            this.RaisePropertyChanged("Group_DND");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=31)]
    public string Room_Status
    {
        get {
            return this.room_StatusField;
        }
        set {
            this.room_StatusField = value;
            this.RaisePropertyChanged("Room_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=32)]
    public string Part_ID_Number
    {
        get {
            return this.part_ID_NumberField;
        }
        set {
            this.part_ID_NumberField = value;
            this.RaisePropertyChanged("Part_ID_Number");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=33)]
    public string Serial_Number
    {
        get {
            return this.serial_NumberField;
        }
        set {
            this.serial_NumberField = value;
            this.RaisePropertyChanged("Serial_Number");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=34)]
    public string FW_Version
    {
        get {
            return this.fW_VersionField;
        }
        set {
            this.fW_VersionField = value;
            this.RaisePropertyChanged("FW_Version");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=35)]
    public string Station_Lock_Active
    {
        get {
            return this.station_Lock_ActiveField;
        }
        set {
            this.station_Lock_ActiveField = value;
            this.RaisePropertyChanged("Station_Lock_Active");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=36)]
    public string TOD_Station_Lock
    {
        get {
            return this.tOD_Station_LockField;
        }
        set {
            this.tOD_Station_LockField = value;
            this.RaisePropertyChanged("TOD_Station_Lock");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=37)]
    public string CF_Destination_Ext
    {
        get {
            return this.cF_Destination_ExtField;
        }
        set {
            this.cF_Destination_ExtField = value;
            this.RaisePropertyChanged("CF_Destination_Ext");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=38)]
    public string Internal_Unconditional
    {
        get {
            return this.internal_UnconditionalField;
        }
        set {
            this.internal_UnconditionalField = value;
            this.RaisePropertyChanged("Internal_Unconditional");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=39)]
    public string Internal_Busy
    {
        get {
            return this.internal_BusyField;
        }
        set {
            this.internal_BusyField = value;
            this.RaisePropertyChanged("Internal_Busy");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=40)]
    public string Internal_No_Reply
    {
        get {
            return this.internal_No_ReplyField;
        }
        set {
            this.internal_No_ReplyField = value;
            this.RaisePropertyChanged("Internal_No_Reply");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=41)]
    public string External_Unconditional
    {
        get {
            return this.external_UnconditionalField;
        }
        set {
            this.external_UnconditionalField = value;
            this.RaisePropertyChanged("External_Unconditional");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=42)]
    public string External_Busy
    {
        get {
            return this.external_BusyField;
        }
        set {
            this.external_BusyField = value;
            this.RaisePropertyChanged("External_Busy");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=43)]
    public string External_No_Reply
    {
        get {
            return this.external_No_ReplyField;
        }
        set {
            this.external_No_ReplyField = value;
            this.RaisePropertyChanged("External_No_Reply");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=44)]
    public string Switch_End_IP_Signaling_Loc
    {
        get {
            return this.switch_End_IP_Signaling_LocField;
        }
        set {
            this.switch_End_IP_Signaling_LocField = value;
            this.RaisePropertyChanged("Switch_End_IP_Signaling_Loc");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=45)]
    public string IP_Signaling_Switch_End_IP_Address
    {
        get {
            return this.iP_Signaling_Switch_End_IP_AddressField;
        }
        set {
            this.iP_Signaling_Switch_End_IP_AddressField = value;
            this.RaisePropertyChanged("IP_Signaling_Switch_End_IP_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=46)]
    public string IP_Signaling_Switch_End_Port
    {
        get {
            return this.iP_Signaling_Switch_End_PortField;
        }
        set {
            this.iP_Signaling_Switch_End_PortField = value;
            this.RaisePropertyChanged("IP_Signaling_Switch_End_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=47)]
    public string IP_Signaling_Set_End_IP_Address
    {
        get {
            return this.iP_Signaling_Set_End_IP_AddressField;
        }
        set {
            this.iP_Signaling_Set_End_IP_AddressField = value;
            this.RaisePropertyChanged("IP_Signaling_Set_End_IP_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=48)]
    public string IP_Signaling_Set_End_Port
    {
        get {
            return this.iP_Signaling_Set_End_PortField;
        }
        set {
            this.iP_Signaling_Set_End_PortField = value;
            this.RaisePropertyChanged("IP_Signaling_Set_End_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=49)]
    public string Audio_Channel_Codec
    {
        get {
            return this.audio_Channel_CodecField;
        }
        set {
            this.audio_Channel_CodecField = value;
            this.RaisePropertyChanged("Audio_Channel_Codec");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=50)]
    public string Audio_Channel_Other_End_IP_Address
    {
        get {
            return this.audio_Channel_Other_End_IP_AddressField;
        }
        set {
            this.audio_Channel_Other_End_IP_AddressField = value;
            this.RaisePropertyChanged("Audio_Channel_Other_End_IP_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=51)]
    public string Audio_Channel_Other_End_Port
    {
        get {
            return this.audio_Channel_Other_End_PortField;
        }
        set {
            this.audio_Channel_Other_End_PortField = value;
            this.RaisePropertyChanged("Audio_Channel_Other_End_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=52)]
    public string Audio_Channel_Set_End_IP_Address
    {
        get {
            return this.audio_Channel_Set_End_IP_AddressField;
        }
        set {
            this.audio_Channel_Set_End_IP_AddressField = value;
            this.RaisePropertyChanged("Audio_Channel_Set_End_IP_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=53)]
    public string Audio_Channel_Set_End_Port
    {
        get {
            return this.audio_Channel_Set_End_PortField;
        }
        set {
            this.audio_Channel_Set_End_PortField = value;
            this.RaisePropertyChanged("Audio_Channel_Set_End_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=54)]
    public string Audio_Channel_Other_End_Network_Region
    {
        get {
            return this.audio_Channel_Other_End_Network_RegionField;
        }
        set {
            this.audio_Channel_Other_End_Network_RegionField = value;
            this.RaisePropertyChanged("Audio_Channel_Other_End_Network_Region");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=55)]
    public string Audio_Channel_Set_End_Network_Region
    {
        get {
            return this.audio_Channel_Set_End_Network_RegionField;
        }
        set {
            this.audio_Channel_Set_End_Network_RegionField = value;
            this.RaisePropertyChanged("Audio_Channel_Set_End_Network_Region");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=56)]
    public string Audio_Channel_Audio_Connection_Type
    {
        get {
            return this.audio_Channel_Audio_Connection_TypeField;
        }
        set {
            this.audio_Channel_Audio_Connection_TypeField = value;
            this.RaisePropertyChanged("Audio_Channel_Audio_Connection_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=57)]
    public string Mac_Address_3_x
    {
        get {
            return this.mac_Address_3_xField;
        }
        set {
            this.mac_Address_3_xField = value;
            this.RaisePropertyChanged("Mac_Address_3_x");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=58)]
    public string Mac_Address_4_x
    {
        get {
            return this.mac_Address_4_xField;
        }
        set {
            this.mac_Address_4_xField = value;
            this.RaisePropertyChanged("Mac_Address_4_x");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=59)]
    public string IP_Endpoint_Data_Port
    {
        get {
            return this.iP_Endpoint_Data_PortField;
        }
        set {
            this.iP_Endpoint_Data_PortField = value;
            this.RaisePropertyChanged("IP_Endpoint_Data_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=60)]
    public string Product_ID_Release
    {
        get {
            return this.product_ID_ReleaseField;
        }
        set {
            this.product_ID_ReleaseField = value;
            this.RaisePropertyChanged("Product_ID_Release");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=61)]
    public string H245_Tunneled
    {
        get {
            return this.h245_TunneledField;
        }
        set {
            this.h245_TunneledField = value;
            this.RaisePropertyChanged("H245_Tunneled");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=62)]
    public string Registration_Status
    {
        get {
            return this.registration_StatusField;
        }
        set {
            this.registration_StatusField = value;
            this.RaisePropertyChanged("Registration_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=63)]
    public string Authentication_Type
    {
        get {
            return this.authentication_TypeField;
        }
        set {
            this.authentication_TypeField = value;
            this.RaisePropertyChanged("Authentication_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=64)]
    public string Dependency_Mode
    {
        get {
            return this.dependency_ModeField;
        }
        set {
            this.dependency_ModeField = value;
            this.RaisePropertyChanged("Dependency_Mode");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=65)]
    public string Native_NAT_Address
    {
        get {
            return this.native_NAT_AddressField;
        }
        set {
            this.native_NAT_AddressField = value;
            this.RaisePropertyChanged("Native_NAT_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=66)]
    public string ALG_NAT_WAN_Address
    {
        get {
            return this.aLG_NAT_WAN_AddressField;
        }
        set {
            this.aLG_NAT_WAN_AddressField = value;
            this.RaisePropertyChanged("ALG_NAT_WAN_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=67)]
    public string Shd_Port
    {
        get {
            return this.shd_PortField;
        }
        set {
            this.shd_PortField = value;
            this.RaisePropertyChanged("Shd_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=68)]
    public string Shd_TCP_Signal_Status
    {
        get {
            return this.shd_TCP_Signal_StatusField;
        }
        set {
            this.shd_TCP_Signal_StatusField = value;
            this.RaisePropertyChanged("Shd_TCP_Signal_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=69)]
    public string Shd_Product_ID_Release
    {
        get {
            return this.shd_Product_ID_ReleaseField;
        }
        set {
            this.shd_Product_ID_ReleaseField = value;
            this.RaisePropertyChanged("Shd_Product_ID_Release");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=70)]
    public string Shd_Product_Version
    {
        get {
            return this.shd_Product_VersionField;
        }
        set {
            this.shd_Product_VersionField = value;
            this.RaisePropertyChanged("Shd_Product_Version");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=71)]
    public string Shd_H245_Tunneled
    {
        get {
            return this.shd_H245_TunneledField;
        }
        set {
            this.shd_H245_TunneledField = value;
            this.RaisePropertyChanged("Shd_H245_Tunneled");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=72)]
    public string Shd_Registration_Status
    {
        get {
            return this.shd_Registration_StatusField;
        }
        set {
            this.shd_Registration_StatusField = value;
            this.RaisePropertyChanged("Shd_Registration_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=73)]
    public string Shd_MAC_Address
    {
        get {
            return this.shd_MAC_AddressField;
        }
        set {
            this.shd_MAC_AddressField = value;
            this.RaisePropertyChanged("Shd_MAC_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=74)]
    public string Shd_Authentication_Type
    {
        get {
            return this.shd_Authentication_TypeField;
        }
        set {
            this.shd_Authentication_TypeField = value;
            this.RaisePropertyChanged("Shd_Authentication_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=75)]
    public string Shd_Dependency_Mode
    {
        get {
            return this.shd_Dependency_ModeField;
        }
        set {
            this.shd_Dependency_ModeField = value;
            this.RaisePropertyChanged("Shd_Dependency_Mode");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=76)]
    public string Shd_Native_NAT_Address
    {
        get {
            return this.shd_Native_NAT_AddressField;
        }
        set {
            this.shd_Native_NAT_AddressField = value;
            this.RaisePropertyChanged("Shd_Native_NAT_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=77)]
    public string Shd_ALG_NAT_WAN_Address
    {
        get {
            return this.shd_ALG_NAT_WAN_AddressField;
        }
        set {
            this.shd_ALG_NAT_WAN_AddressField = value;
            this.RaisePropertyChanged("Shd_ALG_NAT_WAN_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=78)]
    public string Shd2_Port
    {
        get {
            return this.shd2_PortField;
        }
        set {
            this.shd2_PortField = value;
            this.RaisePropertyChanged("Shd2_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=79)]
    public string Shd2_TCP_Signal_Status
    {
        get {
            return this.shd2_TCP_Signal_StatusField;
        }
        set {
            this.shd2_TCP_Signal_StatusField = value;
            this.RaisePropertyChanged("Shd2_TCP_Signal_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=80)]
    public string Shd2_Product_ID_Release
    {
        get {
            return this.shd2_Product_ID_ReleaseField;
        }
        set {
            this.shd2_Product_ID_ReleaseField = value;
            this.RaisePropertyChanged("Shd2_Product_ID_Release");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=81)]
    public string Shd2_Product_Version
    {
        get {
            return this.shd2_Product_VersionField;
        }
        set {
            this.shd2_Product_VersionField = value;
            this.RaisePropertyChanged("Shd2_Product_Version");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=82)]
    public string Shd2_H245_Tunneled
    {
        get {
            return this.shd2_H245_TunneledField;
        }
        set {
            this.shd2_H245_TunneledField = value;
            this.RaisePropertyChanged("Shd2_H245_Tunneled");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=83)]
    public string Shd2_Registration_Status
    {
        get {
            return this.shd2_Registration_StatusField;
        }
        set {
            this.shd2_Registration_StatusField = value;
            this.RaisePropertyChanged("Shd2_Registration_Status");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=84)]
    public string Shd2_MAC_Address
    {
        get {
            return this.shd2_MAC_AddressField;
        }
        set {
            this.shd2_MAC_AddressField = value;
            this.RaisePropertyChanged("Shd2_MAC_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=85)]
    public string Shd2_Authentication_Type
    {
        get {
            return this.shd2_Authentication_TypeField;
        }
        set {
            this.shd2_Authentication_TypeField = value;
            this.RaisePropertyChanged("Shd2_Authentication_Type");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=86)]
    public string Shd2_Dependency_Mode
    {
        get {
            return this.shd2_Dependency_ModeField;
        }
        set {
            this.shd2_Dependency_ModeField = value;
            this.RaisePropertyChanged("Shd2_Dependency_Mode");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=87)]
    public string Shd2_Native_NAT_Address
    {
        get {
            return this.shd2_Native_NAT_AddressField;
        }
        set {
            this.shd2_Native_NAT_AddressField = value;
            this.RaisePropertyChanged("Shd2_Native_NAT_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=88)]
    public string Shd2_ALG_NAT_WAN_Address
    {
        get {
            return this.shd2_ALG_NAT_WAN_AddressField;
        }
        set {
            this.shd2_ALG_NAT_WAN_AddressField = value;
            this.RaisePropertyChanged("Shd2_ALG_NAT_WAN_Address");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=89)]
    public string On_ACD_Call
    {
        get {
            return this.on_ACD_CallField;
        }
        set {
            this.on_ACD_CallField = value;
            this.RaisePropertyChanged("On_ACD_Call");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute(Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=90)]
    public string Occupancy
    {
        get {
            return this.occupancyField;
        }
        set {
            this.occupancyField = value;
            this.RaisePropertyChanged("Occupancy");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("Src_Port", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=91)]
    public arrayType[] Src_Port
    {
        get {
            return this.src_PortField;
        }
        set {
            this.src_PortField = value;
            this.RaisePropertyChanged("Src_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("Dst_Port", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=92)]
    public arrayType[] Dst_Port
    {
        get {
            return this.dst_PortField;
        }
        set {
            this.dst_PortField = value;
            this.RaisePropertyChanged("Dst_Port");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_1", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=93)]
    public arrayType[] TPD_1
    {
        get {
            return this.tPD_1Field;
        }
        set {
            this.tPD_1Field = value;
            this.RaisePropertyChanged("TPD_1");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_2", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=94)]
    public arrayType[] TPD_2
    {
        get {
            return this.tPD_2Field;
        }
        set {
            this.tPD_2Field = value;
            this.RaisePropertyChanged("TPD_2");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_3", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=95)]
    public arrayType[] TPD_3
    {
        get {
            return this.tPD_3Field;
        }
        set {
            this.tPD_3Field = value;
            this.RaisePropertyChanged("TPD_3");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_4", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=96)]
    public arrayType[] TPD_4
    {
        get {
            return this.tPD_4Field;
        }
        set {
            this.tPD_4Field = value;
            this.RaisePropertyChanged("TPD_4");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_5", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=97)]
    public arrayType[] TPD_5
    {
        get {
            return this.tPD_5Field;
        }
        set {
            this.tPD_5Field = value;
            this.RaisePropertyChanged("TPD_5");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_6", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=98)]
    public arrayType[] TPD_6
    {
        get {
            return this.tPD_6Field;
        }
        set {
            this.tPD_6Field = value;
            this.RaisePropertyChanged("TPD_6");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_7", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=99)]
    public arrayType[] TPD_7
    {
        get {
            return this.tPD_7Field;
        }
        set {
            this.tPD_7Field = value;
            this.RaisePropertyChanged("TPD_7");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_8", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=100)]
    public arrayType[] TPD_8
    {
        get {
            return this.tPD_8Field;
        }
        set {
            this.tPD_8Field = value;
            this.RaisePropertyChanged("TPD_8");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_9", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=101)]
    public arrayType[] TPD_9
    {
        get {
            return this.tPD_9Field;
        }
        set {
            this.tPD_9Field = value;
            this.RaisePropertyChanged("TPD_9");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_10", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=102)]
    public arrayType[] TPD_10
    {
        get {
            return this.tPD_10Field;
        }
        set {
            this.tPD_10Field = value;
            this.RaisePropertyChanged("TPD_10");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_11", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=103)]
    public arrayType[] TPD_11
    {
        get {
            return this.tPD_11Field;
        }
        set {
            this.tPD_11Field = value;
            this.RaisePropertyChanged("TPD_11");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_12", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=104)]
    public arrayType[] TPD_12
    {
        get {
            return this.tPD_12Field;
        }
        set {
            this.tPD_12Field = value;
            this.RaisePropertyChanged("TPD_12");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_13", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=105)]
    public arrayType[] TPD_13
    {
        get {
            return this.tPD_13Field;
        }
        set {
            this.tPD_13Field = value;
            this.RaisePropertyChanged("TPD_13");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_14", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=106)]
    public arrayType[] TPD_14
    {
        get {
            return this.tPD_14Field;
        }
        set {
            this.tPD_14Field = value;
            this.RaisePropertyChanged("TPD_14");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_15", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=107)]
    public arrayType[] TPD_15
    {
        get {
            return this.tPD_15Field;
        }
        set {
            this.tPD_15Field = value;
            this.RaisePropertyChanged("TPD_15");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_16", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=108)]
    public arrayType[] TPD_16
    {
        get {
            return this.tPD_16Field;
        }
        set {
            this.tPD_16Field = value;
            this.RaisePropertyChanged("TPD_16");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_17", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=109)]
    public arrayType[] TPD_17
    {
        get {
            return this.tPD_17Field;
        }
        set {
            this.tPD_17Field = value;
            this.RaisePropertyChanged("TPD_17");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_18", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=110)]
    public arrayType[] TPD_18
    {
        get {
            return this.tPD_18Field;
        }
        set {
            this.tPD_18Field = value;
            this.RaisePropertyChanged("TPD_18");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_19", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=111)]
    public arrayType[] TPD_19
    {
        get {
            return this.tPD_19Field;
        }
        set {
            this.tPD_19Field = value;
            this.RaisePropertyChanged("TPD_19");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_20", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=112)]
    public arrayType[] TPD_20
    {
        get {
            return this.tPD_20Field;
        }
        set {
            this.tPD_20Field = value;
            this.RaisePropertyChanged("TPD_20");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_21", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=113)]
    public arrayType[] TPD_21
    {
        get {
            return this.tPD_21Field;
        }
        set {
            this.tPD_21Field = value;
            this.RaisePropertyChanged("TPD_21");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_22", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=114)]
    public arrayType[] TPD_22
    {
        get {
            return this.tPD_22Field;
        }
        set {
            this.tPD_22Field = value;
            this.RaisePropertyChanged("TPD_22");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_23", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=115)]
    public arrayType[] TPD_23
    {
        get {
            return this.tPD_23Field;
        }
        set {
            this.tPD_23Field = value;
            this.RaisePropertyChanged("TPD_23");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_24", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=116)]
    public arrayType[] TPD_24
    {
        get {
            return this.tPD_24Field;
        }
        set {
            this.tPD_24Field = value;
            this.RaisePropertyChanged("TPD_24");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_25", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=117)]
    public arrayType[] TPD_25
    {
        get {
            return this.tPD_25Field;
        }
        set {
            this.tPD_25Field = value;
            this.RaisePropertyChanged("TPD_25");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_26", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=118)]
    public arrayType[] TPD_26
    {
        get {
            return this.tPD_26Field;
        }
        set {
            this.tPD_26Field = value;
            this.RaisePropertyChanged("TPD_26");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_27", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=119)]
    public arrayType[] TPD_27
    {
        get {
            return this.tPD_27Field;
        }
        set {
            this.tPD_27Field = value;
            this.RaisePropertyChanged("TPD_27");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_28", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=120)]
    public arrayType[] TPD_28
    {
        get {
            return this.tPD_28Field;
        }
        set {
            this.tPD_28Field = value;
            this.RaisePropertyChanged("TPD_28");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_29", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=121)]
    public arrayType[] TPD_29
    {
        get {
            return this.tPD_29Field;
        }
        set {
            this.tPD_29Field = value;
            this.RaisePropertyChanged("TPD_29");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_30", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=122)]
    public arrayType[] TPD_30
    {
        get {
            return this.tPD_30Field;
        }
        set {
            this.tPD_30Field = value;
            this.RaisePropertyChanged("TPD_30");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_31", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=123)]
    public arrayType[] TPD_31
    {
        get {
            return this.tPD_31Field;
        }
        set {
            this.tPD_31Field = value;
            this.RaisePropertyChanged("TPD_31");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("TPD_32", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=124)]
    public arrayType[] TPD_32
    {
        get {
            return this.tPD_32Field;
        }
        set {
            this.tPD_32Field = value;
            this.RaisePropertyChanged("TPD_32");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("ACD_Grp", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=125)]
    public arrayType[] ACD_Grp
    {
        get {
            return this.aCD_GrpField;
        }
        set {
            this.aCD_GrpField = value;
            this.RaisePropertyChanged("ACD_Grp");
        }
    }
    
    /// <remarks/>
    [System.Xml.Serialization.XmlElementAttribute("ACD_Mod", Form=System.Xml.Schema.XmlSchemaForm.Unqualified, Order=126)]
    public arrayType[] ACD_Mod
    {
        get {
            return this.aCD_ModField;
        }
        set {
            this.aCD_ModField = value;
            this.RaisePropertyChanged("ACD_Mod");
        }
    }

    public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

    protected void RaisePropertyChanged(string propertyName)
    {
        System.ComponentModel.PropertyChangedEventHandler propertyChanged = this.PropertyChanged;
        if ((propertyChanged != null))
        {
            propertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
        }
    }
}

}
