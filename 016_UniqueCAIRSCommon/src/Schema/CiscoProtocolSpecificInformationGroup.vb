' Three partial classes define the schema for a Cisco protocol-specific information table and two
' lookup tables, one for packet capture modes and one for device security profiles. For each table
' they give the columns, unique constraints, foreign keys, renamed-column records and meta
' properties. The main table links at most one row to each Cisco phone and points to lookup rows
' through GUID columns. It uses the lookups' Shared GUIDRelationship and RelateToGUID helpers in
' its field list and its foreign keys. Each class builds its column list on the first DBFields
' read and caches it in m_DbFields, and every column name is the ToString of its Fields enum
' member.
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class CiscoProtocolSpecificInformationGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Builds the column list in Fields order, stores it in m_DbFields and returns it. DBFields
        ''' calls this once; calling it again would replace the cached collection with a new one.
        ''' The third DBField argument is True only for GUID and CiscoPhoneGuid here, and string
        ''' columns are given a size of 64.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            ' CiscoPhoneGuid links this row to its phone; CreateTableConstraints makes it unique
            ' and CreateForeignKeyConstraints cascades phone deletes to it.
            m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.SetValue, , , , "CiscoPhone record guid"))
            ' The relationship argument comes from the lookup class, so this column is tied to
            ' CiscoPacketCaptureMode.GUID and shows that table's Packet_Capture_Mode name.
            m_DbFields.Add(New DBField(TableName, Fields.PacketCaptureModeGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoPacketCaptureMode.GUIDRelationship, , , "Packet Capture Mode guid"))
            m_DbFields.Add(New DBField(TableName, Fields.Packet_Capture_Duration.ToString, False, GetType(System.String), 64, DbFieldDefault.SetValue, , , , "Packet Capture Duration in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.PresenceGroupGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoPresenceGroup.GUIDRelationship, , , "Presence group in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.Sip_Dial_Rules.ToString, False, GetType(System.String), 64, DbFieldDefault.SetValue, , , , "SIP dial rules in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.Mtp_Preferred_Originating_Codec.ToString, False, GetType(System.String), 64, DbFieldDefault.SetValue, , , , "Preferred Originating Codec in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.DeviceSecurityProfileGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoDeviceSecurityProfile.GUIDRelationship, , , "Device Security Profile guid"))
            ' Both calling search space columns point at the same lookup table, so each passes its
            ' own label to GUIDRelationship to tell the two relationships apart.
            m_DbFields.Add(New DBField(TableName, Fields.ReroutingCallingSearchSpaceGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoCallingSearchSpace.GUIDRelationship("Rerouting Calling Search Space"), , , "Calling search space guid for Rerouting"))
            m_DbFields.Add(New DBField(TableName, Fields.SubscribeCallingSearchSpaceGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoCallingSearchSpace.GUIDRelationship("Subscribe Calling Search Space"), , , "Calling search space guid for Subscribe"))
            m_DbFields.Add(New DBField(TableName, Fields.Sip_Profile.ToString, False, GetType(System.String), 64, DbFieldDefault.SetValue, , , , "SIP Profile in Cisco."))
            ' The CiscoUserGuid column stores the digest user; GetChanges pairs it with the older
            ' name Digest_User.
            m_DbFields.Add(New DBField(TableName, Fields.CiscoUserGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.SetValue, CiscoOwnerUserId.GUIDRelationship("Digest User"), , , "Digest User in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.Media_Termination_Point_Required.ToString, False, GetType(System.Boolean), , DbFieldDefault.SetValue, , , , "Media_Termination_Point_Required in switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Unattended_Port.ToString, False, GetType(System.Boolean), , DbFieldDefault.SetValue, , , , "Unattended_Port in switch."))
            m_DbFields.Add(New DBField(TableName, Fields.RFC2833_Disabled.ToString, False, GetType(System.Boolean), , DbFieldDefault.SetValue, , , , "RFC2833_Disabled in switch."))
            m_DbFields.Add(New DBField(TableName, Fields.Require_Dtmf_Reception.ToString, False, GetType(System.Boolean), , DbFieldDefault.SetValue, , , , "Require_Dtmf_Reception in switch."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Expects dsNew to already hold this table. GUID is unique, and because CiscoPhoneGuid is
        ''' unique on its own, two group rows for the same phone are rejected.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CiscoPhoneGuid))
        End Sub

        ''' <summary>
        ''' Each call adds a foreign key from a column of this table to the GUID of another table,
        ''' so those parent tables must already be in dsNew.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade for both delete and update: deleting or re-keying a phone deletes or updates
            ' its group row with it.
            CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoPhoneGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
            ' The lookup links use Rule.None, so changing a referenced lookup row is not carried
            ' through to this table.
            CiscoPacketCaptureMode.RelateToGUID(dsNew, TableName, Fn(Fields.PacketCaptureModeGuid), System.Data.Rule.None, System.Data.Rule.None)
            CiscoPresenceGroup.RelateToGUID(dsNew, TableName, Fn(Fields.PresenceGroupGuid), System.Data.Rule.None, System.Data.Rule.None)
            CiscoDeviceSecurityProfile.RelateToGUID(dsNew, TableName, Fn(Fields.DeviceSecurityProfileGuid), System.Data.Rule.None, System.Data.Rule.None)
            ' Two separate keys to CiscoCallingSearchSpace, one for the rerouting column and one
            ' for the subscribe column.
            CiscoCallingSearchSpace.RelateToGUID(dsNew, TableName, Fn(Fields.ReroutingCallingSearchSpaceGuid), System.Data.Rule.None, System.Data.Rule.None)
            CiscoCallingSearchSpace.RelateToGUID(dsNew, TableName, Fn(Fields.SubscribeCallingSearchSpaceGuid), System.Data.Rule.None, System.Data.Rule.None)
            CiscoOwnerUserId.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoUserGuid), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Each item pairs a fixed earlier name string with a current field name. The second
        ''' argument comes from Fields.ToString, so it follows an enum rename, while the first
        ''' string stays as written.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            lstChanges.Add(New Utility.ChangeSchemaItem("Digest_User", Fields.CiscoUserGuid.ToString, New Date(2020, 5, 28)))
            lstChanges.Add(New Utility.ChangeSchemaItem("BLF_Presence_Group", Fields.PresenceGroupGuid.ToString, New Date(2020, 7, 22)))

            Return lstChanges
        End Function
        ''' <summary>
        ''' Default indexer that looks the field up by its enum name in DBFields, building the
        ''' collection on first use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Description = "Protocol Specific Information Group for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum member's name as the column name. For example, Fn(Fields.Sip_Profile,
        ''' True) gives TableName &amp; ".Sip_Profile". Renaming an enum member renames the column
        ''' everywhere, because GetFields uses the same ToString.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Name As String = WhichField.ToString

                If IncludeTableInName = True Then
                    Name = TableName & "." & Name
                End If

                Return Name
            End Get
        End Property
        ''' <summary>
        ''' Lazy cache: the first read runs GetFields, and later reads return that same collection
        ''' instance.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                DBFields = m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds new meta properties on each call and marks the table with the SetManagement
        ''' action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaProperties As New Meta.DBSchema.MetaSchemaProperties

            oMetaProperties.ActionClass.Add("SetManagement")

            ' Only this table turns on switch sync; the two lookup classes leave SwitchSyncProps
            ' as it is.
            oMetaProperties.SwitchSyncProps.Included = True

            ' Sync requires the parent CiscoPhone row, which is found through the CiscoPhoneGuid
            ' column.
            oMetaProperties.SwitchSyncProps.AddRequiredParent("CiscoPhone", Fn(Fields.CiscoPhoneGuid), "")
            Return oMetaProperties
        End Function
        ''' <summary>
        ''' The member names are the column names and the DBFieldItem keys, so renaming one changes
        ''' the schema.
        ''' </summary>
        Public Enum Fields
            GUID
            CiscoPhoneGuid
            PacketCaptureModeGuid
            Packet_Capture_Duration
            PresenceGroupGuid
            Sip_Dial_Rules
            Mtp_Preferred_Originating_Codec
            DeviceSecurityProfileGuid
            ReroutingCallingSearchSpaceGuid
            SubscribeCallingSearchSpaceGuid
            Sip_Profile
            CiscoUserGuid
            Media_Termination_Point_Required
            Unattended_Port
            RFC2833_Disabled
            Require_Dtmf_Reception
        End Enum
    End Class

    Partial Public Class CiscoPacketCaptureMode
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Three columns: the row GUID, the owning switch and the mode name. All three get True as
        ''' the third DBField argument.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.SetValue, , , , "Relates to the switch that this relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Packet_Capture_Mode.ToString, True, GetType(System.String), 64, DbFieldDefault.SetValue, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Pairs the fixed name string Name with the current Packet_Capture_Mode field.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            lstChanges.Add(New Utility.ChangeSchemaItem("Name", Fields.Packet_Capture_Mode.ToString, New Date(2020, 5, 28)))

            Return lstChanges
        End Function

        ''' <summary>
        ''' Adds only the SetManagement action class, with no switch sync settings, unlike the main
        ''' table.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaProperties As New Meta.DBSchema.MetaSchemaProperties

            oMetaProperties.ActionClass.Add("SetManagement")

            Return oMetaProperties
        End Function
        ''' <summary>
        ''' The second constraint covers the pair of columns, so a mode name must be unique within
        ''' one switch, but different switches can reuse it.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Packet_Capture_Mode))
        End Sub

        ''' <summary>
        ''' Deleting the switch cascades to its modes. The update rule is None, so re-keying a
        ''' switch is not carried through.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Builds a throwaway instance only to reach its instance members. The relationship targets
        ''' GUID and lists Packet_Capture_Mode as the display column, and
        ''' CiscoProtocolSpecificInformationGroup uses it in its field list.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New CiscoPacketCaptureMode
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString, New String() {Fields.Packet_Capture_Mode.ToString})
        End Function
        ''' <summary>
        ''' Adds a foreign key from p_GUIDFieldToRelate in the caller's table to this table's GUID,
        ''' using the caller's delete and update rules.
        ''' CiscoProtocolSpecificInformationGroup.CreateForeignKeyConstraints calls it.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim tbl As New CiscoPacketCaptureMode
            ' The arguments run: dataset, child table, parent table, child column, parent column,
            ' delete rule, an empty string, then update rule.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Description = "Packet Capture Mode used for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Name As String = WhichField.ToString

                If IncludeTableInName = True Then
                    Name = TableName & "." & Name
                End If

                Return Name
            End Get
        End Property
        ''' <summary>
        ''' Same lazy cache as the group class: GetFields runs only while m_DbFields is Nothing.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                DBFields = m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
        Public Enum Fields
            GUID
            SwitchGUID
            Packet_Capture_Mode
        End Enum
    End Class

    Partial Public Class CiscoDeviceSecurityProfile
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

        ''' <summary>
        ''' Same layout as CiscoPacketCaptureMode, but the name column Device_Security_Profile has a
        ''' size of 100 instead of 64.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.SetValue, , , , "Relates to the switch that this relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Device_Security_Profile.ToString, True, GetType(System.String), 100, DbFieldDefault.SetValue, , , , "Name for Standard Sets"))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Relationship to this table's GUID that shows Device_Security_Profile; the group class's
        ''' DeviceSecurityProfileGuid column uses it.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tbl As New CiscoDeviceSecurityProfile
            Return New DBField.SchemaRelationship(tbl, Fields.GUID.ToString, New String() {Fields.Device_Security_Profile.ToString})
        End Function
        ''' <summary>
        ''' Creates a foreign key from the given column to this table's GUID. The group class calls
        ''' it with Rule.None for both delete and update.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim tbl As New CiscoDeviceSecurityProfile
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' Profile names are unique per switch through the composite key on SwitchGUID and
            ' Device_Security_Profile.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Device_Security_Profile))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting a switch also deletes its security profiles. Re-keying a switch is not
            ' carried through, because the update rule is None.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.Cascade, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' One change item, pairing the fixed string Name with the current Device_Security_Profile
        ''' field.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

            lstChanges.Add(New Utility.ChangeSchemaItem("Name", Fields.Device_Security_Profile.ToString, New Date(2020, 5, 28)))

            Return lstChanges
        End Function

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Description = "Device Security Profile used for the Cisco."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Name As String = WhichField.ToString

                If IncludeTableInName = True Then
                    Name = TableName & "." & Name
                End If

                Return Name
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                DBFields = m_DbFields
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim oMetaProperties As New Meta.DBSchema.MetaSchemaProperties

            oMetaProperties.ActionClass.Add("SetManagement")

            Return oMetaProperties
        End Function
        ''' <summary>
        ''' The member names double as the column names and the keys for DBFieldItem and Fn.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Device_Security_Profile
        End Enum
    End Class
End Namespace
