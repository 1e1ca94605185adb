' Describes the network-device table for the schema layer: its columns, their types, lengths and
' help texts, its links to device type, site, building, terminal and organization, and the unique
' constraints, foreign keys and indexes it puts on a DataSet. DBFields builds the column list
' through GetFields on first use and caches it in m_DbFields, and the default property looks
' fields up in that cache by name. Column names are the Fields enum member names, turned into
' strings by Fn or ToString. The shared RelateToGUID and GUIDRelationship let other tables point a
' foreign key or lookup at this table's GUID column.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Namespace Schema
Partial Public Class NetworkDevice
    Implements IClsDatabaseSchema, IClsDataDefinition


    ''' <summary>
    ''' Returns a fresh metadata object each call, and its ActionClass list holds this table's name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Result As New MetaSchemaProperties
        Result.ActionClass.Add(TblName)
        Return Result
    End Function


    ''' <summary>
    ''' Implements TableOrViewName by returning TblName. Every column, constraint and index below is
    ''' named against this value.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields with a new collection on every call, so a direct call throws away the
    ''' cached fields. DBFields calls it only while the cache is Nothing. The order of the Add calls
    ''' is the order of the fields in the collection.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' The third argument is True here and on DeviceTypeGUID, the identifier, both SNMP
        ' protocol fields and both discovery flags. The location fields, whose texts say they may
        ' be empty, pass False. New rows get a new Guid by default.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
        ' Its relationship to NetworkDeviceType matches the foreign key that
        ' CreateForeignKeyConstraints adds on this same column.
        m_DbFields.Add(New DBField(TableName, Fields.DeviceTypeGUID.ToString, True, GetType(System.Guid), , , NetworkDeviceType.GUIDRelationship(), , , "Reference to the type of device."))
        ' CreateTableConstraints makes this column unique as well. The device name on the next
        ' line gets no such constraint, because its own text allows duplicates.
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Identifier.ToString, True, GetType(System.String), 300, , , , , "A unique identifier for this device.  This name may be assigned automatically by cairs.net."))
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Name.ToString, False, GetType(System.String), 300, , , , , "The name of the device, as defined on the device itself.  Other devices on the network may have the same name."))
        ' Twelve characters holds a six-byte MAC written as hex digits with no separators, for
        ' example 001A2B3C4D5E. Its index is non-unique, so two rows may share a MAC.
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_MAC_Address.ToString, False, GetType(System.String), 12, , , , , "The MAC Address of the device.  If the device has a MAC address, it is usually printed on the device with a bar code."))
        m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Serial_Number.ToString, False, GetType(System.String), 255, , , , , "The serial number of the device.  If the device has a serial number, it is usually printed on the device with a bar code."))
        m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), , , Site.GUIDRelationship(Nothing, False), , , "Site where network device is located.  If the location is not known, this value is empty (null)."))
        ' This MatchList filter keyed on SiteGUID is attached to the BuildingGUID field below,
        ' which ties the building relationship to the row's site value.
        Dim SiteFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.MatchList, New String() {Fields.SiteGUID.ToString})
        m_DbFields.Add(New DBField(TableName, Fields.BuildingGUID.ToString, False, GetType(System.Guid), , , Building.GUIDRelationship(True, Nothing), , , "Building where network device is located.  If the location is not known, this value is empty (null).", , , , SiteFilter))
        ' In the same way, this filter on BuildingGUID is attached to TerminalGUID, matching that
        ' field's text that the terminal must be in the related building.
        Dim BuildingFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.MatchList, New String() {Fields.BuildingGUID.ToString})
        m_DbFields.Add(New DBField(TableName, Fields.TerminalGUID.ToString, False, GetType(System.Guid), , , Terminal.GUIDRelationship(), , , "Terminal where the network device is located.  Must also be in the related building.", , , , BuildingFilter))
        m_DbFields.Add(New DBField(TableName, Fields.Floor.ToString, False, GetType(String), 25, , , , , "Provides information about location - Identifies Floor."))
        m_DbFields.Add(New DBField(TableName, Fields.Room.ToString, False, GetType(String), 25, , , , , "Provides information about location - Identifies Room."))
        m_DbFields.Add(New DBField(TableName, Fields.Cubicle.ToString, False, GetType(String), 25, , , , , "Provides information about location - Identifies cubicle."))
        m_DbFields.Add(New DBField(TableName, Fields.Wing.ToString, False, GetType(String), 25, , , , , "Provides information about location - Identifies wing."))
        ' The coordinate fields are Doubles, so they pass no length argument.
        m_DbFields.Add(New DBField(TableName, Fields.Latitude.ToString, False, GetType(System.Double), , , , , , "The latitude."))
        m_DbFields.Add(New DBField(TableName, Fields.Longitude.ToString, False, GetType(System.Double), , , , , , "The longitude."))
        m_DbFields.Add(New DBField(TableName, Fields.Elevation.ToString, False, GetType(System.Double), , , , , , "The elevation."))
        ' Links to the organization table and passes no help text, unlike the other fields.
        m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), , , Schema.OrgData.GUIDRelationship(Nothing)))

        m_DbFields.Add(New DBField(TableName, Fields.IP_Address.ToString, False, GetType(System.String), 15, , , , , "The IP address of the device."))
        m_DbFields.Add(New DBField(TableName, Fields.Subnet_Mask.ToString, False, GetType(System.String), 15, , , , , "The sub-net mask of the IP address."))
        m_DbFields.Add(New DBField(TableName, Fields.Begin_IP_Range.ToString, False, GetType(System.String), 15, , , , , "If this device manages a range of IP addresses, this is the beginning of that range."))
        m_DbFields.Add(New DBField(TableName, Fields.End_IP_Range.ToString, False, GetType(System.String), 15, , , , , "If this device manages a range of IP addresses, this is the end of that range."))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Version.ToString, False, GetType(System.String), 50, , , , , "The version of this device."))
        m_DbFields.Add(New DBField(TableName, Fields.IOS_Version.ToString, False, GetType(System.String), 50, , , , , "The version of this device."))
        ' The version is stored as an Int32, while the community and user name on the next lines
        ' are strings.
        m_DbFields.Add(New DBField(TableName, Fields.SNMP_Version.ToString, False, GetType(System.Int32), , , , , , "The SNMP Version that this device uses."))
        m_DbFields.Add(New DBField(TableName, Fields.SNMP_Community.ToString, False, GetType(System.String), 50, , , , , "The SNMP community identifier that this device is a member of."))
        m_DbFields.Add(New DBField(TableName, Fields.SNMP_User_Name.ToString, False, GetType(System.String), 255, , , , , "The SNMP User Name."))

        ' Stored as a Byte. The allowed values come from the SnmpAuthenticationProtocol enum,
        ' whose dropdown manager supplies the choices.
        m_DbFields.Add(New DBField(TableName, Fields.SNMP_Authentication_Protocol.ToString, True, GetType(System.Byte), , , , , , "The SNMP Authentication Protocol for this device.  Possible values are Unknown, none, SHA1, or MD5.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.NetworkDevice.SnmpAuthenticationProtocol)))
        ' AddItem returns the field it added, so the code can attach the JSON password editor to
        ' it afterwards. No length is given.
        Dim AuthenticationPasswordField As DBField = m_DbFields.AddItem(New DBField(TableName, Fields.SNMP_Authentication_Password.ToString, False, GetType(System.String), , , , , , "The encrypted authentication password for this device."))
        AuthenticationPasswordField.CustomEditor = New Meta.DBSchema.CustomEditor.JsonPassword
        ' Follows the same Byte-plus-enum-dropdown pattern as the authentication protocol, using
        ' SnmpPrivacyProtocol.
        m_DbFields.Add(New DBField(TableName, Fields.SNMP_Privacy_Protocol.ToString, True, GetType(System.Byte), , , , , , "The SNMP Privacy Protocol for this device.  Possible values are Unknown, none, or AES128.", False, New DBField.EnumDropdownManagerClass(Of DTO.Table.NetworkDevice.SnmpPrivacyProtocol)))
        ' Pairs with the privacy protocol the same way the authentication password pairs with its
        ' protocol, and uses the same JsonPassword editor.
        Dim PrivacyPasswordField As DBField = m_DbFields.AddItem(New DBField(TableName, Fields.SNMP_Privacy_Password.ToString, False, GetType(System.String), , , , , , "The encrypted privacy password for this device."))
        PrivacyPasswordField.CustomEditor = New Meta.DBSchema.CustomEditor.JsonPassword
        ' Fifty characters covers a fully written IPv6 address, which is 39 characters.
        m_DbFields.Add(New DBField(TableName, Fields.IPv6_Address.ToString, False, GetType(System.String), 50, , , , , "The IPv6 address for this device."))
        m_DbFields.Add(New DBField(TableName, Fields.NPA_Network_Provider_Access.ToString, False, GetType(System.String), 3, , , , , "The NPA (Network Provider Access) for this device."))
        m_DbFields.Add(New DBField(TableName, Fields.LLDP_Link_Layer_Discovery_Protocol_Enabled.ToString, True, GetType(System.Boolean), , , , , , "Indicates whether or not LLDP (Link Layer Discovery Protocol) is enabled for this device."))
        m_DbFields.Add(New DBField(TableName, Fields.PON_Passive_Optical_Network_Device_Type.ToString, False, GetType(System.String), 50, , , , , "Indicates the type of PON (Passive Optical Network) device this is if this device is a PON device."))
        m_DbFields.Add(New DBField(TableName, Fields.CDP_Cisco_Discovery_Protocol_Enabled.ToString, True, GetType(System.Boolean), , , , , , "Indicates whether or not CDP (Cisco Discovery Protocol) is enabled for this device."))

        ' These four columns describe different ways of parsing location text: a delimiter, a
        ' space count, a JSON mask and a regex. Only the space count is numeric.
        m_DbFields.Add(New DBField(TableName, Fields.Location_Field_Mask_Delimeter.ToString, False, GetType(System.String), 10, , , , , "Used by VoIP Discovery for parsing the location (building) information for a device."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_Field_Mask_Spaces.ToString, False, GetType(System.Int32), , , , , , "Used by VoIP Discovery for parsing the location (building) information for a device."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_Field_Mask_JSON.ToString, False, GetType(System.String), , , , , , "Used by VoIP Discovery for parsing the location (building) information for a device."))
        m_DbFields.Add(New DBField(TableName, Fields.Location_Field_Mask_Regex.ToString, False, GetType(System.String), , , , , , "Used by VoIP Discovery for parsing the location (building) information for a device."))

        ' The returned collection is the same object now stored in m_DbFields.
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection only when the cache is empty, so later calls return the same
            ' instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Expects dsNew to already hold a table named TableName. GUID and the device identifier
        ' are the only two unique columns.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Network_Device_Identifier))
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Data.Rule.None means that deleting or changing a parent row takes no action on the
        ' related device rows in the DataSet. All five links use None for both rules.
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Schema.NetworkDevice.Fields.SiteGUID), Data.Rule.None, Data.Rule.None)
        NetworkDeviceType.RelateToGUID(dsNew, TableName, Fn(Schema.NetworkDevice.Fields.DeviceTypeGUID), Data.Rule.None, Data.Rule.None)
        Building.RelateToBuildingGUID(dsNew, TableName, Fn(Schema.NetworkDevice.Fields.BuildingGUID), Data.Rule.None, Data.Rule.None)
        Terminal.RelateToTerminalGUID(dsNew, TableName, Fn(Schema.NetworkDevice.Fields.TerminalGUID), Data.Rule.None, Data.Rule.None)
        OrgData.RelateToOrganizationGUID(dsNew, TableName, Fn(Schema.NetworkDevice.Fields.OrganizationGUID), Data.Rule.None, Data.Rule.None)
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Adds one non-unique index on the MAC column and one on each of the five GUID columns
        ' that reference other tables. GUID and the identifier are not listed, since they already
        ' have unique constraints.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Network_Device_MAC_Address))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DeviceTypeGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.BuildingGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SiteGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.TerminalGUID))
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.OrganizationGUID))
    End Sub

    ''' <summary>
    ''' Enables the schema(Fields.X) syntax by looking the field up in DBFields by its enum name.
    ''' This relies on the collection being keyed by the same strings that GetFields registered.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Schema.NetworkDevice.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Gives the bare column name by default. For example, Fn(Fields.IP_Address, True) returns
    ''' TableName &amp; ".IP_Address", and without True it returns just "IP_Address".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As NetworkDevice.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim Result As String = WhichField.ToString
            If IncludeTableInName Then Result = TableName & "." & Result
            Return Result
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Tracks network devices, for connectivity to the network."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    ''' <summary>
    ''' Creates a temporary NetworkDevice only to read its table name and GUID column name. The
    ''' foreign key runs from p_GUIDFieldToRelate in p_TableToRelate to this table's GUID.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Data.Rule, UpdateRule As Data.Rule)
        Dim PrimeTable As New NetworkDevice
        CreateForeignKey(p_dsNew, p_TableToRelate, PrimeTable.TableName, p_GUIDFieldToRelate, PrimeTable.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub
    ''' <summary>
    ''' The array names the identifier, name, MAC and IP columns that go with the GUID key in the
    ''' relationship other tables use to reference a device.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim PrimeTable As New NetworkDevice
        Return New DBField.SchemaRelationship(PrimeTable, Fields.GUID.ToString, {Fields.Network_Device_Identifier.ToString,
                                                                                Fields.Network_Device_Name.ToString,
                                                                                Fields.Network_Device_MAC_Address.ToString,
                                                                                Fields.IP_Address.ToString})
    End Function


End Class
End Namespace
