' The Fields / AdditionalFields enums that the classes of CiscoProductSpecificConfigurationLayoutGroup.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class CiscoProductSpecificConfigurationLayoutGroup
        Public Enum Fields
            CiscoPhoneGuid
            GUID
            Disable_Speakerphone
            Disable_Speakerphone_and_Headset
            PC_Port
            Settings_Access
            Gratuitous_Arp
            PC_Voice_Vlan_Access
            Auto_Line_Select
            Web_Access
            Days_Display_Not_Active
            Display_On_Time
            Display_On_Duration
            Display_Idle_Timeout
            Span_To_Pc_Port
            Logging_Display
            Load_Server
            Recording_Tone
            Recording_Tone_Local_Volume
            Recording_Tone_Remote_Volume
            Recording_Tone_Duration
            Display_On_When_Incoming_Call
            RTCP
            More_Softkey_Timer
            Auto_Call_Select
            Log_Server
            Advertise_G722_Codec
            Wideband_Headset_UI_Control
            Wideband_Handset_UI_Control
            Wideband_Headset
            Wideband_Handset
            Peer_Firmware_Sharing
            Cisco_Discovery_Protocol_Switch_Port
            Cisco_Discovery_Protocol_PC_Port
            Link_Layer_Discovery_Protocol_Switch_Port
            Link_Layer_Discovery_Protocol_PC_Port
            LLDP_Asset_ID
            LLDP_Power_Priority
            IPv6_Load_Server
            IPv6_Log_Server
            Authentication_802dot1x
            Detect_Unified_CM_Connection_Failure
            Minimum_Ring_Volume
            Headset_Sidetone_Level
            HTTPS_Server
            Switch_Port_Remote_Configuration
            SSH_Access
            Login_Access
            SRTCP_80bit
            Customer_Support_Use
        End Enum
    End Class
End Namespace
