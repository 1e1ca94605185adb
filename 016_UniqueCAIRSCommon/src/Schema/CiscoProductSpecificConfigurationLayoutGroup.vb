' Describes one schema table that holds Cisco product-specific phone settings and ties each row to
' a CiscoPhone record. The column list is built on first access through DBFields, which calls
' GetFields once and keeps the result in m_DbFields; the default DBFieldItem property, Fn and the
' constraint methods all use the enum member names of Fields as column names.
' CreateForeignKeyConstraints and CreateTableConstraints work on a DataSet that must already
' contain a table named TableName. The unique constraint on CiscoPhoneGuid allows at most one
' settings row for each phone.
Option Explicit On
Option Strict On

Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class CiscoProductSpecificConfigurationLayoutGroup
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Table Properties Implementation"

#Region "General Table Data"
    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, so a caller that changes the returned
    ''' object does not affect later callers. It adds the single action class "SetManagement" and
    ''' sets the switch-sync Included flag.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim RetProps As New MetaSchemaProperties

        RetProps.ActionClass.Add("SetManagement")
        RetProps.SwitchSyncProps.Included = True

        Return RetProps
    End Function
#End Region 'General Table Data

#Region "Foreign Keys"
    ''' <summary>
    ''' Links this table's CiscoPhoneGuid column to CiscoPhone and passes System.Data.Rule.Cascade
    ''' for both rule arguments. In ADO.NET, a Cascade rule carries a change or deletion of the
    ''' parent row on to its matching child rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        ' Fn is called without IncludeTableInName, so the plain column name such as
        ' "CiscoPhoneGuid" is passed, and the table is named separately by Me.TableName.
        CiscoPhone.RelateToGUID(dsNew, Me.TableName, Me.Fn(CiscoProductSpecificConfigurationLayoutGroup.Fields.CiscoPhoneGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)

    End Sub
#End Region 'Foreign Keys

#End Region 'Table Properties Implementation

#Region " DbFields "
    ''' <summary>
    ''' Builds the full column list in declaration order and also stores it in m_DbFields before
    ''' returning it. Every call replaces any earlier list, so DBFields calls it only while nothing
    ''' is cached. The column names come from each Fields member's ToString, which keeps them the
    ''' same as the names that Fn and DBFieldItem look up.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        ' Only GUID and CiscoPhoneGuid pass True as the third argument, and every other column
        ' passes False. GUID defaults to a new Guid for each row. CiscoPhoneGuid gets no generated
        ' default, because its value has to match an existing CiscoPhone GUID under the foreign
        ' key.
        m_DbFields.Add(New DBField(TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.GUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NewGuid))
        m_DbFields.Add(New DBField(TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.CiscoPhoneGuid.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.NotInitialized, p_fieldDescription:="CiscoPhone record guid"))
        ' Speakerphone and speakerphone-plus-headset are the only two Boolean columns, and neither
        ' has a dropdown class.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Disable_Speakerphone.ToString, False, GetType(Boolean), p_fieldDescription:="Disable speakerphone."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Disable_Speakerphone_and_Headset.ToString, False, GetType(Boolean), p_fieldDescription:="Disable speakerphone and headset."))
        ' Each Byte column stores one choice from the StaticDropdowns type named in its
        ' DropdownManagerClass. Most use EnabledDisabled, so a column that needs a third option,
        ' such as Settings_Access with EnabledDisabledRestricted, must name a different dropdown
        ' type.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.PC_Port.ToString, False, GetType(Byte), p_fieldDescription:="PC port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Settings_Access.ToString, False, GetType(Byte), p_fieldDescription:="Settings access.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledRestricted))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Gratuitous_Arp.ToString, False, GetType(Byte), p_fieldDescription:="Gratuitous ARP.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.PC_Voice_Vlan_Access.ToString, False, GetType(Byte), p_fieldDescription:="PC Voice VLAN Access.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Auto_Line_Select.ToString, False, GetType(Byte), p_fieldDescription:="Auto line select.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Web_Access.ToString, False, GetType(Byte), p_fieldDescription:="web access.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        ' String columns pass a length as the fifth argument. The lengths are 70 here, 16 for the
        ' time, duration, timeout and volume text columns, 64 for More_Softkey_Timer, and 128 for
        ' server names, LLDP_Asset_ID and Customer_Support_Use.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Days_Display_Not_Active.ToString, False, GetType(String), 70, p_fieldDescription:="Days Display Not Active."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Display_On_Time.ToString, False, GetType(String), 16, p_fieldDescription:="Display On Time."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Display_On_Duration.ToString, False, GetType(String), 16, p_fieldDescription:="Display On Duration."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Display_Idle_Timeout.ToString, False, GetType(String), 16, p_fieldDescription:="Display Idle Timeout."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Span_To_Pc_Port.ToString, False, GetType(Byte), p_fieldDescription:="Span to PC Port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        ' Logging_Display uses the EnabledDisabledPcControlled list instead of the plain two-way
        ' list.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Logging_Display.ToString, False, GetType(Byte), p_fieldDescription:="Logging Display.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledPcControlled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Load_Server.ToString, False, GetType(String), 128, p_fieldDescription:="Load Server."))
        ' The Recording_Tone switch is a Byte dropdown, while its volume and duration settings on
        ' the next lines are free text of up to 16 characters.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Recording_Tone.ToString, False, GetType(Byte), p_fieldDescription:="Recording Tone.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Recording_Tone_Local_Volume.ToString, False, GetType(String), 16, p_fieldDescription:="Recording Tone Local Volume."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Recording_Tone_Remote_Volume.ToString, False, GetType(String), 16, p_fieldDescription:="Recording Tone Remote Volume."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Recording_Tone_Duration.ToString, False, GetType(String), 16, p_fieldDescription:="Recording Tone Duration."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Display_On_When_Incoming_Call.ToString, False, GetType(Byte), p_fieldDescription:="Display on when incoming call.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.RTCP.ToString, False, GetType(Byte), p_fieldDescription:="RTCP.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        ' More_Softkey_Timer is a text column and not a dropdown, and it has a length of 64.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.More_Softkey_Timer.ToString, False, GetType(String), 64, p_fieldDescription:="More Softkey Timer."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Auto_Call_Select.ToString, False, GetType(Byte), p_fieldDescription:="Auto Call Select.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Log_Server.ToString, False, GetType(String), 128, p_fieldDescription:="Log Server."))
        ' Advertise_G722_Codec offers a use-system-default option. Wideband_Handset below offers a
        ' use-phone-default option instead, so the two columns take different dropdown types.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Advertise_G722_Codec.ToString, False, GetType(Byte), p_fieldDescription:="Advertise G.722 codec.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUseSystemDefault))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Wideband_Headset_UI_Control.ToString, False, GetType(Byte), p_fieldDescription:="Wideband Headset UI Control.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Wideband_Handset_UI_Control.ToString, False, GetType(Byte), p_fieldDescription:="Wideband Handset UI Control.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Wideband_Headset.ToString, False, GetType(Byte), p_fieldDescription:="Wideband Headset.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Wideband_Handset.ToString, False, GetType(Byte), p_fieldDescription:="Wideband Handset.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUsePhoneDefault))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Peer_Firmware_Sharing.ToString, False, GetType(Byte), p_fieldDescription:="Peer Firmware Sharing.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        ' The CDP and LLDP switch-port and PC-port settings are four separate EnabledDisabled
        ' columns, one for each protocol and port.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Cisco_Discovery_Protocol_Switch_Port.ToString, False, GetType(Byte), p_fieldDescription:="Cisco Discovery Protocol (CDP): Switch Port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Cisco_Discovery_Protocol_PC_Port.ToString, False, GetType(Byte), p_fieldDescription:="Cisco Discovery Protocol (CDP): PC Port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Link_Layer_Discovery_Protocol_Switch_Port.ToString, False, GetType(Byte), p_fieldDescription:="Link Layer Discovery Protocol Switch Port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Link_Layer_Discovery_Protocol_PC_Port.ToString, False, GetType(Byte), p_fieldDescription:="Link Layer Discovery Protocol PC Port.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.LLDP_Asset_ID.ToString, False, GetType(String), 128, p_fieldDescription:="LLDP Asset ID."))
        ' LLDP_Power_Priority takes its values from the UnknownLowHighCritical list.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.LLDP_Power_Priority.ToString, False, GetType(Byte), p_fieldDescription:="LLDP Power Priority", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.UnknownLowHighCritical))))
        ' The IPv6 load and log server columns have the same 128-character limit as their IPv4
        ' counterparts.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.IPv6_Load_Server.ToString, False, GetType(String), 128, p_fieldDescription:="IPv6 Load Server."))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.IPv6_Log_Server.ToString, False, GetType(String), 128, p_fieldDescription:="IPv6 Log Server."))
        ' The 802.1x column uses the EnabledDisabledUserControlled list. The columns after it each
        ' have their own list type (NormalDelayed, RingVolume, SidetoneLevel, HTTPSServer,
        ' PortRemoteConfiguration).
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Authentication_802dot1x.ToString, False, GetType(Byte), p_fieldDescription:="802.1x Authentication.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUserControlled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Detect_Unified_CM_Connection_Failure.ToString, False, GetType(Byte), p_fieldDescription:="Detect Unified CM Connection Failure.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.NormalDelayed))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Minimum_Ring_Volume.ToString, False, GetType(Byte), p_fieldDescription:="Minimum Ring Volume.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.RingVolume))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Headset_Sidetone_Level.ToString, False, GetType(Byte), p_fieldDescription:="Headset sidetone level.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.SidetoneLevel))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.HTTPS_Server.ToString, False, GetType(Byte), p_fieldDescription:="HTTPS Server.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.HTTPSServer))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Switch_Port_Remote_Configuration.ToString, False, GetType(Byte), p_fieldDescription:="Switch port remote configuration.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.PortRemoteConfiguration))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.SSH_Access.ToString, False, GetType(Byte), p_fieldDescription:="SSH Access.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Login_Access.ToString, False, GetType(Byte), p_fieldDescription:="Login Access.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.SRTCP_80bit.ToString, False, GetType(Byte), p_fieldDescription:="80-bit SRTCP.", p_dropdownClass:=New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
        ' Customer_Support_Use is the last column added, so it comes last in the collection order.
        Me.m_DbFields.Add(New DBField(Me.TableName, CiscoProductSpecificConfigurationLayoutGroup.Fields.Customer_Support_Use.ToString, False, GetType(String), 128, p_fieldDescription:="Customer Support Use."))
        Return m_DbFields
    End Function
#End Region 'DBFields

#Region "Table Properties Implementation"

#Region "Unique and Indexes"
    ''' <summary>
    ''' Creates two separate single-column unique constraints and not one composite constraint.
    ''' Example: two rows with different GUIDs but the same CiscoPhoneGuid break the second
    ''' constraint, even though the first one is satisfied. The string indexer on
    ''' DataTableCollection returns Nothing when no table has that name, so the table must be added
    ''' to dsNew before this runs.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CiscoProductSpecificConfigurationLayoutGroup.Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CiscoProductSpecificConfigurationLayoutGroup.Fields.CiscoPhoneGuid)})
    End Sub

    ''' <summary>
    ''' Adds no indexes. The unique constraints from CreateTableConstraints are the only per-column
    ''' restrictions this table defines.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region 'Unique and Indexes

#End Region 'Table Properties Implementation

#Region "IClsDataDefinition"


#Region " Data Items "
    ''' <summary>
    ''' Default property, so callers can write schema(Fields.PC_Port). It reads through DBFields, so
    ''' the first use builds the column list. The field name comes from WhichField.ToString, the
    ''' same text that GetFields used when it added each column.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CiscoProductSpecificConfigurationLayoutGroup.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property
#End Region

#Region " Table Presentation Requirements "

    ''' <summary>
    ''' Returns a fixed description for this table.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "Product Specific Configuration Group for Cisco."
        End Get
    End Property

    ''' <summary>
    ''' Always returns True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property


#End Region

#Region " DBMap based Requirements "
    ''' <summary>
    ''' Returns the enum member name, optionally prefixed with the table name. Example:
    ''' Fn(Fields.PC_Port) gives "PC_Port", and Fn(Fields.PC_Port, True) gives TblName &amp;
    ''' ".PC_Port". The column-only form is the one that DataSet column lookups and the constraint
    ''' methods above use.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As CiscoProductSpecificConfigurationLayoutGroup.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tmp As String = WhichField.ToString
            If IncludeTableInName Then
                tmp = TableName & "." & tmp
            End If
            Return tmp
        End Get
    End Property

    ''' <summary>
    ''' Builds the column list through GetFields only when m_DbFields is Nothing, and after that
    ''' returns the same cached collection for the life of this instance.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared TblName value, so every instance and every method here refers to the same
    ''' table name.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return CiscoProductSpecificConfigurationLayoutGroup.TblName
        End Get
    End Property


#End Region 'DBMap Based Requirements


#End Region 'IClsDataDefinition

End Class
End Namespace
