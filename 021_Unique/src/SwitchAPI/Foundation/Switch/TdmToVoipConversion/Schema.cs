// Field groups of a TDM to VoIP association set (TDMToVoipAssociationItems.To_Switch_Field_Group /
// To_Switch_Field). Each GroupNames member names one group; the enum of the same name lists the
// fields of that group, one association item per member. The Main_ group takes its fields from the
// phone table's schema (AS5300Phone / CiscoPhone Fields), so it has no field enum here.

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.AS5300
{
    public enum GroupNames
    {
        Main_,
        Directory_Number,
        Personal_Information,
        Class_Of_Service,
        Charge_Information,
        Location,
        Other_Information,
        Service_Set
    }

    public enum Directory_Number
    {
        User_Name_Directory_Number,
        Alias
    }

    public enum Personal_Information
    {
        First_Name,
        Last_Name,
        Email_Address,
        Business_Phone,
        Home_Phone,
        Cell_Phone,
        Pager,
        Fax
    }

    public enum Class_Of_Service
    {
        Class_of_Service,
        Redirect_Class_of_Service
    }

    public enum Charge_Information
    {
        Private_Charge_Id,
        Public_Charge_Id
    }

    public enum Location
    {
        Location,
        Location_Description
    }

    public enum Other_Information
    {
        Status,
        Time_Zone,
        Locale
    }

    public enum Service_Set
    {
        Service_Set
    }
}

namespace Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion.Schema.Cisco
{
    public enum GroupNames
    {
        Main_,
        Master_Directory_Number,
        Device_Information,
        Line_Appearance,
        Protocol_Specific_Information,
        Certification_Authority_Proxy_Function_Information,
        Directory_Number_Information,
        MLPP_Information,
        Do_Not_Disturb,
        Expansion_Module_Information,
        Extension_Information,
        Secure_Shell_Information,
        Product_Specific_Configuration_Layout,
        Forward_Call_Info_Display,
        Associated_End_Users,
        Multiple_Call_Waiting_Settings
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Master_Directory_Number
    {
    }

    /// <summary>
    /// Columns of the DeviceInformation group table (CiscoGroupConstants.DeviceInformation), without its GUID and CiscoPhoneGuid keys.
    /// </summary>
    public enum Device_Information
    {
        Device_Is_Enabled,
        Device_Is_Trusted,
        Device_Name,
        Description,
        DevicePoolGuid,
        CommonDeviceConfigurationGuid,
        SoftkeyTemplateGuid,
        CommonPhoneProfileGuid,
        CallingSearchSpaceGuid,
        MediaResourceGroupListGuid,
        MusicOnHoldAudioSourceGuid,
        LocationGuid,
        AARGroupGuid,
        UserLocaleGuid,
        NetworkLocaleGuid,
        Built_In_Bridge,
        Privacy,
        Device_Mobility_Mode,
        Owner,
        OwnerUserIdGuid,
        Phone_Personalization,
        ServicesProvisioningGuid,
        Phone_Load_Name,
        SingleButtonBargeGuid,
        Join_Across_Lines,
        Use_Trusted_Relay_Point,
        BLF_Audible_Alert_Setting_Phone_Idle,
        BLF_Audible_Alert_Setting_Phone_Busy,
        Always_Use_Prime_Line,
        Always_Use_Prime_Line_for_Voice_Message,
        GeolocationGuid,
        Allow_Control_of_Device_from_CTI,
        Logged_Into_Hunt_Group,
        Remote_Device,
        Protected_Device,
        Require_Off_Premise_Location,
        PhoneButtonTemplateGuid,
        CallingPartyTransformationCssGuid,
        Use_Device_Pool_Calling_Party_Transformation_CSS
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Line_Appearance
    {
    }

    /// <summary>
    /// Columns of the ProtocolSpecificInformation group table (CiscoGroupConstants.ProtocolSpecificInformation), without its GUID and CiscoPhoneGuid keys.
    /// </summary>
    public enum Protocol_Specific_Information
    {
        PacketCaptureModeGuid,
        Packet_Capture_Duration,
        BLF_Presence_Group,
        Sip_Dial_Rules,
        Mtp_Preferred_Originating_Codec,
        DeviceSecurityProfileGuid,
        ReroutingCallingSearchSpaceGuid,
        SubscribeCallingSearchSpaceGuid,
        Sip_Profile,
        Digest_User,
        Media_Termination_Point_Required,
        Unattended_Port,
        Require_Dtmf_Reception,
        Rfc2833_Disabled
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Certification_Authority_Proxy_Function_Information
    {
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Directory_Number_Information
    {
    }

    /// <summary>
    /// Columns of the MLPPInformation group table (CiscoGroupConstants.MLPPInformation), without its GUID and CiscoPhoneGuid keys.
    /// </summary>
    public enum MLPP_Information
    {
        MlppDomainGuid,
        MlppIndicationGuid,
        MlppPreemptionGuid,
        Confidential_Access_Mode,
        ConfidentialAccessLevelGuid
    }

    /// <summary>
    /// Columns of the DoNotDisturb group table (CiscoGroupConstants.DoNotDisturb), without its GUID and CiscoPhoneGuid keys.
    /// </summary>
    public enum Do_Not_Disturb
    {
        Do_Not_Disturb,
        DndOptionGuid,
        DndIncomingCallAlertGuid
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has only its name); the group adds no items.
    /// </summary>
    public enum Expansion_Module_Information
    {
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has only its name); the group adds no items.
    /// </summary>
    public enum Extension_Information
    {
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has only its name); the group adds no items.
    /// </summary>
    public enum Secure_Shell_Information
    {
    }

    /// <summary>
    /// Columns of the ProductSpecificConfigurationLayout group table (CiscoGroupConstants.ProductSpecificConfigurationLayout), without its GUID and CiscoPhoneGuid keys.
    /// </summary>
    public enum Product_Specific_Configuration_Layout
    {
        Disable_Speakerphone,
        Disable_Speakerphone_and_Headset,
        PC_Port,
        Settings_Access,
        Gratuitous_Arp,
        PC_Voice_Vlan_Access,
        Auto_Line_Select,
        Web_Access,
        Days_Display_Not_Active,
        Display_On_Time,
        Display_On_Duration,
        Display_Idle_Timeout,
        Span_To_Pc_Port,
        Logging_Display,
        Load_Server,
        Recording_Tone,
        Recording_Tone_Local_Volume,
        Recording_Tone_Remote_Volume,
        Recording_Tone_Duration,
        Display_On_When_Incoming_Call,
        RTCP,
        More_Softkey_Timer,
        Auto_Call_Select,
        Log_Server,
        Advertise_G722_Codec,
        Wideband_Headset_UI_Control,
        Wideband_Handset_UI_Control,
        Wideband_Headset,
        Wideband_Handset,
        Peer_Firmware_Sharing,
        Cisco_Discovery_Protocol_Switch_Port,
        Cisco_Discovery_Protocol_PC_Port,
        Link_Layer_Discovery_Protocol_Switch_Port,
        Link_Layer_Discovery_Protocol_PC_Port,
        LLDP_Asset_ID,
        LLDP_Power_Priority,
        IPv6_Load_Server,
        IPv6_Log_Server,
        Authentication_802dot1x,
        Detect_Unified_CM_Connection_Failure,
        Minimum_Ring_Volume,
        Headset_Sidetone_Level,
        HTTPS_Server,
        Switch_Port_Remote_Configuration,
        SSH_Access,
        Login_Access,
        SRTCP_80bit,
        Customer_Support_Use
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Forward_Call_Info_Display
    {
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Associated_End_Users
    {
    }

    /// <summary>
    /// No column of this group is defined anywhere (CiscoGroupConstants has no such group); the group adds no items.
    /// </summary>
    public enum Multiple_Call_Waiting_Settings
    {
    }
}
