' The Fields / AdditionalFields enums that the classes of NetworkDevice.vb use and that none of
' their parts declares. Each member is a column name; the members and their order are the ones
' the class's own GetFields (and the other parts' uses of Class.Fields.X) name. An ExtraFields enum
' that no caller names a member of holds None, as TerminalType.LookupTable.vb's does.

Namespace Schema
    Partial Class NetworkDevice
        Public Enum Fields
            GUID
            DeviceTypeGUID
            Network_Device_Identifier
            Network_Device_Name
            Network_Device_MAC_Address
            Network_Device_Serial_Number
            SiteGUID
            BuildingGUID
            TerminalGUID
            Floor
            Room
            Cubicle
            Wing
            Latitude
            Longitude
            Elevation
            OrganizationGUID
            IP_Address
            Subnet_Mask
            Begin_IP_Range
            End_IP_Range
            Device_Version
            IOS_Version
            SNMP_Version
            SNMP_Community
            SNMP_User_Name
            SNMP_Authentication_Protocol
            SNMP_Authentication_Password
            SNMP_Privacy_Protocol
            SNMP_Privacy_Password
            IPv6_Address
            NPA_Network_Provider_Access
            LLDP_Link_Layer_Discovery_Protocol_Enabled
            PON_Passive_Optical_Network_Device_Type
            CDP_Cisco_Discovery_Protocol_Enabled
            Location_Field_Mask_Delimeter
            Location_Field_Mask_Spaces
            Location_Field_Mask_JSON
            Location_Field_Mask_Regex
        End Enum
    End Class
End Namespace
