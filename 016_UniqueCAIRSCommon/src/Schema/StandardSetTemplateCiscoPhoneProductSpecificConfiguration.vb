' Describes one table of phone settings tied to a standard set template: its columns, lookup
' helpers for the column names, and the constraints it adds to a DataSet. DBFields builds the
' column list once through GetFields and keeps it in m_DbFields. The default indexer and Fn both
' turn a Fields member into a column name with ToString, so the enum names are the column names.
' CreateTableConstraints and CreateForeignKeyConstraints index dsNew.Tables(TableName). The
' DataSet must therefore already hold a table with that name when they run.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class StandardSetTemplateCiscoPhoneProductSpecificConfiguration
	Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Constructor"
	''' <summary>
	''' Builds a new MetaSchemaProperties on every call and tags it with the single action class
	''' "StandardSetTemplate". It is grouped under the "Constructor" region but is an ordinary
	''' interface method.
	''' </summary>
	Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim dbProps = New MetaSchemaProperties
        ' This is the only metadata set here. Every other property of dbProps keeps whatever
        ' MetaSchemaProperties gives it on construction.
        dbProps.ActionClass.Add("StandardSetTemplate")

		Return dbProps
    End Function

#End Region

#Region "Database Schema"

	Public ReadOnly Property _
	 TableName() As String Implements IClsDataDefinition.TableOrViewName
		Get
			' Every DBField, constraint and qualified name in this class uses TblName through this
			' property.
			Return TblName
		End Get
	End Property

	''' <summary>
	''' Replaces m_DbFields with a fresh collection, fills it and returns that same instance.
	''' DBFields only calls it while m_DbFields is Nothing, so the list is built once per instance
	''' unless this is called again.
	''' </summary>
	Private Function GetFields() As DBFieldCollection
		' Assigning the field before filling it means the cached collection and the returned one
		' are the same object.
		m_DbFields = New DBFieldCollection
		With m_DbFields
			' Each column name comes from Fields.X.ToString, so renaming an enum member renames
			' the column. The third argument is True only for this column and the next, the two
			' GUID columns that CreateTableConstraints makes unique.
			.Add(New DBField(TableName, Fields.GUID.ToString, True, _
			  GetType(System.Guid)))
			' Links a row to its parent template. Being unique, it allows at most one
			' configuration row per template, and CreateForeignKeyConstraints relates it to
			' StandardSetTemplateCiscoPhone.
			.Add(New DBField(TableName, Fields.StandardSetTemplateCiscoPhoneGUID.ToString, True, _
			  GetType(System.Guid), , DbFieldDefault.Zero,,, DBField.SqlAggregateType.None, "The related set template."))
			' Two settings are stored as Boolean. Most of the others are Byte columns with a
			' dropdown manager, and the rest are sized strings.
			.Add(New DBField(TableName, Fields.Disable_Speakerphone.ToString, False, _
			 GetType(Boolean), , DbFieldDefault.Zero,,, DBField.SqlAggregateType.None, "Disable speakerphone."))
			.Add(New DBField(TableName, Fields.Disable_Speakerphone_and_Headset.ToString, False, _
			 GetType(Boolean), , DbFieldDefault.Zero,,, DBField.SqlAggregateType.None, "Disable speakerphone and headset."))
			' Each Byte setting gets a DropdownManagerClass built from an enumeration type under
			' CiscoPhone.StaticDropdowns, which supplies the choices for the stored byte.
			.Add(New DBField(TableName, Fields.PC_Port.ToString, False, _
			  GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "PC port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			.Add(New DBField(TableName, Fields.Settings_Access.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Settings access.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledRestricted))))
			.Add(New DBField(TableName, Fields.Gratuitous_Arp.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Gratuitous ARP.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			.Add(New DBField(TableName, Fields.PC_Voice_Vlan_Access.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "PC Voice VLAN Access.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			.Add(New DBField(TableName, Fields.Auto_Line_Select.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Auto line select.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			.Add(New DBField(TableName, Fields.Web_Access.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "web access.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			' String columns pass their length as the fifth argument. Here it is 70, the display
			' timers use 16, the server names use 128 and the softkey timer uses 64.
			.Add(New DBField(TableName, Fields.Days_Display_Not_Active.ToString, False, _
			  GetType(String), 70, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Days Display Not Active."))
			.Add(New DBField(TableName, Fields.Display_On_Time.ToString, False, _
			  GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Display On Time."))
			.Add(New DBField(TableName, Fields.Display_On_Duration.ToString, False, _
			 GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Display On Duration."))
			.Add(New DBField(TableName, Fields.Display_Idle_Timeout.ToString, False, _
			 GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Display Idle Timeout."))
			.Add(New DBField(TableName, Fields.Span_To_Pc_Port.ToString, False, _
			 GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Span to PC Port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
			.Add(New DBField(TableName, Fields.Logging_Display.ToString, False, _
			GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Logging Display.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledPcControlled))))
            .Add(New DBField(TableName, Fields.Load_Server.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Load Server."))
            .Add(New DBField(TableName, Fields.Recording_Tone.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Recording Tone.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Recording_Tone_Local_Volume.ToString, False, _
             GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Recording Tone Local Volume."))
            .Add(New DBField(TableName, Fields.Recording_Tone_Remote_Volume.ToString, False, _
             GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Recording Tone Remote Volume."))
            .Add(New DBField(TableName, Fields.Recording_Tone_Duration.ToString, False, _
             GetType(String), 16, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Recording Tone Duration."))
            .Add(New DBField(TableName, Fields.Display_On_When_Incoming_Call.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Display on when incoming call.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            ' Unlike its neighbours, this call leaves the SqlAggregateType argument empty.
            .Add(New DBField(TableName, Fields.RTCP.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , , "RTCP.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.More_Softkey_Timer.ToString, False, _
             GetType(String), 64, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "More Softkey Timer."))
            .Add(New DBField(TableName, Fields.Auto_Call_Select.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Auto Call Select.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Log_Server.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Log Server."))
            ' Some settings use three-way dropdown enums instead of plain EnabledDisabled. Here it
            ' is EnabledDisabledUseSystemDefault, and the Wideband_Handset column uses
            ' EnabledDisabledUsePhoneDefault.
            .Add(New DBField(TableName, Fields.Advertise_G722_Codec.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Advertise G.722 codec.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUseSystemDefault))))
            .Add(New DBField(TableName, Fields.Wideband_Headset_UI_Control.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Wideband Headset UI Control.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Wideband_Handset_UI_Control.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Wideband Handset UI Control.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Wideband_Headset.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Wideband Headset.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Wideband_Handset.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Wideband Handset.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUsePhoneDefault))))
            .Add(New DBField(TableName, Fields.Peer_Firmware_Sharing.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Peer Firmware Sharing.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Cisco_Discovery_Protocol_Switch_Port.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Cisco Discovery Protocol (CDP): Switch Port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Cisco_Discovery_Protocol_PC_Port.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Cisco Discovery Protocol (CDP): PC Port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Link_Layer_Discovery_Protocol_Switch_Port.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Link Layer Discovery Protocol Switch Port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Link_Layer_Discovery_Protocol_PC_Port.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Link Layer Discovery Protocol PC Port.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            ' This call and the two IPv6 server columns below pass the literal 0 in the
            ' SqlAggregateType position.
            .Add(New DBField(TableName, Fields.LLDP_Asset_ID.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , 0, "LLDP Asset ID."))
            ' The power priority offers the choices defined by the UnknownLowHighCritical
            ' enumeration.
            .Add(New DBField(TableName, Fields.LLDP_Power_Priority.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "LLDP Power Priority", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.UnknownLowHighCritical))))
            .Add(New DBField(TableName, Fields.IPv6_Load_Server.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , 0, "IPv6 Load Server."))
            .Add(New DBField(TableName, Fields.IPv6_Log_Server.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , 0, "IPv6 Log Server."))
            ' From here to SSH_Access, most settings use a dropdown enum that no other column
            ' shares, such as EnabledDisabledUserControlled, NormalDelayed, RingVolume,
            ' SidetoneLevel, HTTPSServer and PortRemoteConfiguration.
            .Add(New DBField(TableName, Fields.Authentication_802dot1x.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "802.1x Authentication.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabledUserControlled))))
            .Add(New DBField(TableName, Fields.Detect_Unified_CM_Connection_Failure.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Detect Unified CM Connection Failure.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.NormalDelayed))))
            .Add(New DBField(TableName, Fields.Minimum_Ring_Volume.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Minimum Ring Volume.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.RingVolume))))
            .Add(New DBField(TableName, Fields.Headset_Sidetone_Level.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Headset sidetone level.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.SidetoneLevel))))
            .Add(New DBField(TableName, Fields.HTTPS_Server.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "HTTPS Server.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.HTTPSServer))))
            .Add(New DBField(TableName, Fields.Switch_Port_Remote_Configuration.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Switch port remote configuration.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.PortRemoteConfiguration))))
            .Add(New DBField(TableName, Fields.SSH_Access.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "SSH Access.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.Login_Access.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Login Access.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            .Add(New DBField(TableName, Fields.SRTCP_80bit.ToString, False, _
             GetType(Byte), , DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "80-bit SRTCP.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.EnabledDisabled))))
            ' Last column. The columns are added in the same order as the Fields members, which
            ' matters to any code that reads DBFields by position.
            .Add(New DBField(TableName, Fields.Customer_Support_Use.ToString, False, _
             GetType(String), 128, DbFieldDefault.Zero, , , DBField.SqlAggregateType.None, "Customer Support Use."))
        End With

        ' The same instance is now held in m_DbFields, so DBFields returns it on later reads.
        Return m_DbFields
	End Function

	''' <summary>
	''' Shared, so callers can get it without an instance. Each call returns a new dropdown manager
	''' over DirectoryLine.Publish_Options, not over any of this table's own enums.
	''' </summary>
	Public Shared Function PublishStatusDropDown() As Utilities.DBField.DropdownManagerClass
		Return New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))
    End Function

	''' <summary>
	''' Lazily creates the column list. The first read builds it through GetFields, and later reads
	''' return the cached collection.
	''' </summary>
	Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
		Get
			' The Nothing check is the only guard. Two threads reading this at the same time on a
			' fresh instance could each run GetFields.
			If m_DbFields Is Nothing Then m_DbFields = GetFields()
			Return m_DbFields
		End Get
	End Property

	''' <summary>
	''' Each member name is used verbatim as a column name by GetFields, the default indexer and Fn.
	''' Adding a member without a matching Add in GetFields would make the indexer look up a name
	''' the collection does not hold.
	''' </summary>
	Public Enum Fields
		GUID
		StandardSetTemplateCiscoPhoneGUID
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

	''' <summary>
	''' Expects dsNew to already contain a table named TableName. The two unique constraints make
	''' both the row GUID and the parent template GUID distinct across rows.
	''' </summary>
	Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) _
			Implements IClsDatabaseSchema.CreateTableConstraints
        ' The row's own GUID must be unique.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' Making the parent GUID unique turns the template relation into one-to-one. A second
        ' configuration row for the same template would violate this constraint.
        Call ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.StandardSetTemplateCiscoPhoneGUID))
	End Sub

	''' <summary>
	''' Delegates the relation to StandardSetTemplateCiscoPhone.RelateToGUID, which receives this
	''' table's name and parent-GUID column name. The relation presumably expects the parent
	''' template table to be in dsNew too.
	''' </summary>
	Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) _
		Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade.
        Call StandardSetTemplateCiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetTemplateCiscoPhoneGUID), Rule.Cascade, Rule.Cascade)
	End Sub

	''' <summary>
	''' The interface requires this method. No indexes are created for this table here.
	''' </summary>
	Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) _
		 Implements IClsDatabaseSchema.CreateIndexes
	End Sub

	''' <summary>
	''' Default indexer, so schema(Fields.RTCP) returns the DBField stored under the name "RTCP".
	''' </summary>
	Public ReadOnly Default Property _
		DBFieldItem(ByVal WhichField As StandardSetTemplateCiscoPhoneProductSpecificConfiguration.Fields) As Utilities.DBField
		Get
			' The lookup goes by the enum name rather than by position, so it depends on GetFields
			' having added a field with exactly that name.
			Return DBFields.Item(WhichField.ToString)
		End Get
	End Property

	''' <summary>
	''' Returns a column name for use in constraints or SQL text. For example, Fn(Fields.Log_Server)
	''' gives "Log_Server" and Fn(Fields.Log_Server, True) gives TableName &amp; ".Log_Server".
	''' </summary>
	Public ReadOnly Property _
	Fn(ByVal WhichField As StandardSetTemplateCiscoPhoneProductSpecificConfiguration.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
		Get
			Dim strFn As String = WhichField.ToString
			' Only an explicit True qualifies the name. The default of False returns the bare
			' column name, as the constraint methods above use it.
			If IncludeTableInName = True Then strFn = TableName & "." & strFn
			Return strFn
		End Get
	End Property

#End Region


#Region "IClsDataDefinition"

	Public ReadOnly Property Description As String
		Get
			' Returns this fixed string for every instance.
			Return "Enter table description"
		End Get
	End Property

	''' <summary>
	''' Always True, so this table is reported as visible to users.
	''' </summary>
	Public ReadOnly Property VisibleToUser As Boolean
		Get
			Return True
		End Get
	End Property


#End Region

End Class
End Namespace
