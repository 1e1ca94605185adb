' Holds schema definitions for three tables as partial classes. Each class lists its columns as
' DBField entries built lazily through DBFields, and adds unique constraints and foreign keys to a
' DataSet through the IClsDatabaseSchema methods. Column names come from each nested Fields enum
' through Fn, so an enum member's name is the column name. CiscoDeviceProfileInformationGroup
' hangs off CiscoPhone with cascading rules and optional lookups. CiscoDevicePool and
' CiscoCommonDeviceConfiguration hang off Switch and expose GUIDRelationship and RelateToGUID so
' other tables can point at them. Both also report renamed columns through GetChanges.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.DTO.Table.CiscoPhone.StaticDropdowns

Namespace Schema
    Partial Public Class CiscoDeviceProfileInformationGroup
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "Fields"
        ''' <summary>
        ''' Member names are turned into column names with ToString in GetFields, the constraint
        ''' methods and Fn, so renaming a member renames the column everywhere in this class at
        ''' once.
        ''' </summary>
        Public Enum Fields

            ''' <summary>
            ''' Database Unique record ID.
            ''' </summary>
            ''' <remarks>Clustered primary key for all tables.</remarks>
            GUID

            ''' <summary>
            ''' CiscoPhone record guid
            ''' </summary>
            ''' <remarks>Relates to the Extension Mobilities CiscoPhone record.</remarks>
            CiscoPhoneGuid

            ''' <summary>
            ''' Device Name in Cisco.
            ''' </summary>
            ''' <remarks>Device Name for the Extension Mobility device profile  Component - EDOM, setting - Device Profile - Device Name as well as the JNDIName for the CiscoPhone record.</remarks>
            Device_Profile_Name

            ''' <summary>
            ''' Description in Cisco.
            ''' </summary>
            ''' <remarks>Description in Cisco. Component - EDOM, setting - Device Profile - Description.</remarks>
            Description

            ''' <summary>
            ''' Soft Key Template guid
            ''' </summary>
            ''' <remarks>Relates to the Soft Key Template for an Extension Mobility device.</remarks>
            SoftkeyTemplateGuid

            ''' <summary>
            ''' MOH Audio Source user guid
            ''' </summary>
            ''' <remarks>Relates to the User MoH Audio Source that may be chosen at the Extension Mobility level. This is optional.</remarks>
            UserHoldMohAudioSourceGuid

            ''' <summary>
            ''' User Locale guid
            ''' </summary>
            ''' <remarks>Relates to the User Locale record for this Extension Mobility device profile. Optional.</remarks>
            UserLocaleGuid

            ''' <summary>
            ''' Privacy value.
            ''' </summary>
            ''' <remarks>This is an expectation for the <see cref="OnOffDefault"/> dropdowns which may be Off, On or Device Default. Component - EDOM, Setting - Device Profile - Privacy.</remarks>
            Privacy

            ''' <summary>
            ''' Single button barge guid
            ''' </summary>
            ''' <remarks>Component - EDOM, Setting - Device Profile - Single button barge. The record exists in the CiscoSingleButtonBarge table.</remarks>
            SingleButtonBargeGuid

            ''' <summary>
            ''' Join across lines value.
            ''' </summary>
            ''' <remarks>Redundant for 7945, 7965 and 7975. Component - EDOM, Setting - Device Profile - Join across lines.</remarks>
            Join_Across_Lines

            ''' <summary>
            ''' Always_Use_Prime_Line value.
            ''' </summary>
            ''' <remarks> Redundant for 7945, 7965 and 7975.Component - EDOM, Setting - Device Profile - Always use prime line.</remarks>
            Always_Use_Prime_Line

            ''' <summary>
            ''' Always_Use_Prime_Line_for_Voice_Message value.
            ''' </summary>
            ''' <remarks> Redundant for 7945, 7965 and 7975. Component - EDOM, Setting - Device Profile - Always use prime line for voice message.</remarks>
            Always_Use_Prime_Line_for_Voice_Message

            ''' <summary>
            ''' Do Not disturb in switch.
            ''' </summary>
            ''' <remarks>Redundant for 7945, 7965 and 7975. Component - EDOM, Setting - Device Profile - Enable DND. Held as a Boolean in SQL.</remarks>
            Do_Not_Disturb

            ''' <summary>
            ''' Do Not disturb option
            ''' </summary>
            ''' <remarks>Relates to the CiscoSyncUniforceDB.CiscoDnDOption table.</remarks>
            DndOptionGuid

            ''' <summary>
            ''' Do Not disturb
            ''' </summary>
            ''' <remarks>Relates to the <see cref="CiscoDnDIncomingCallAlert"/> table.</remarks>
            DndIncomingCallAlertGuid

        End Enum

#End Region

#Region "DataDefinition"
        ''' <summary>
        ''' Adds the "SetManagement" action class and includes the table in switch sync. CiscoPhone
        ''' is registered as a required parent, linked through the CiscoPhoneGuid column name that
        ''' Fn returns; the trailing empty string is passed through unchanged.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim tmpProps As New Unique.Meta.DBSchema.MetaSchemaProperties()

            tmpProps.ActionClass.Add("SetManagement")
            tmpProps.SwitchSyncProps.Included = True
            tmpProps.SwitchSyncProps.AddRequiredParent("CiscoPhone", Fn(Fields.CiscoPhoneGuid), "")

            Return tmpProps
        End Function

        ''' <summary>
        ''' Builds a new collection, stores it in m_DbFields and returns it. DBFields only calls
        ''' this while m_DbFields is Nothing, so later reads reuse the same collection. The third
        ''' argument is True for GUID, CiscoPhoneGuid and Device_Profile_Name and False for every
        ''' other column here.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            'Declare the key field
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            ' No relationship object is passed for the parent link; the tie to CiscoPhone is made
            ' by CreateForeignKeyConstraints and declared for sync in GetMetaProperties.
            m_DbFields.Add(New DBField(TableName, Fields.CiscoPhoneGuid.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "CiscoPhone record guid"))
            ' This is the only column in this table with a non-zero length argument, 128;
            ' Description and every Guid, Byte and Boolean column pass 0.
            m_DbFields.Add(New DBField(TableName, Fields.Device_Profile_Name.ToString, True, GetType(System.String), 128, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Device Name in Cisco."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(System.String), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Description in Cisco."))
            ' Each lookup column passes the referenced class's GUIDRelationship result as its
            ' relationship argument. CreateForeignKeyConstraints separately calls the matching
            ' RelateToGUID to build the DataSet foreign key.
            m_DbFields.Add(New DBField(TableName, Fields.SoftkeyTemplateGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoSoftKeyTemplate.GUIDRelationship(), Nothing, Nothing, "Soft Key Template guid"))
            ' This is the only relationship call in this table given a text argument, "User Hold
            ' MOH Audio Source"; the others are called with no arguments.
            m_DbFields.Add(New DBField(TableName, Fields.UserHoldMohAudioSourceGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoHoldMOHAudioSource.GUIDRelationship("User Hold MOH Audio Source"), Nothing, Nothing, "MOH Audio Source user guid"))
            m_DbFields.Add(New DBField(TableName, Fields.UserLocaleGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoUserLocale.GUIDRelationship(), Nothing, Nothing, "User Locale guid"))
            ' Privacy is stored as a Byte and is the first of four Byte columns that share a
            ' DropdownManagerClass built over the OnOffDefault type. The stored byte is meant to
            ' be one of that type's values.
            m_DbFields.Add(New DBField(TableName, Fields.Privacy.ToString, False, GetType(System.Byte), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Privacy value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault)))) 'Dropdown Manager Class
            m_DbFields.Add(New DBField(TableName, Fields.SingleButtonBargeGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoSingleButtonBarge.GUIDRelationship(), Nothing, Nothing, "Single button barge guid"))
            ' Same Byte-plus-OnOffDefault pattern as Privacy, so the three choices from the enum
            ' remarks apply here too.
            m_DbFields.Add(New DBField(TableName, Fields.Join_Across_Lines.ToString, False, GetType(System.Byte), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Join across lines value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault)))) 'Dropdown Manager Class
            ' Same Byte-plus-OnOffDefault pattern as the columns above.
            m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line.ToString, False, GetType(System.Byte), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Always_Use_Prime_Line value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault)))) 'Dropdown Manager Class
            ' Same Byte-plus-OnOffDefault pattern as the columns above.
            m_DbFields.Add(New DBField(TableName, Fields.Always_Use_Prime_Line_for_Voice_Message.ToString, False, GetType(System.Byte), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Always_Use_Prime_Line_for_Voice_Message value.", , New DBField.DropdownManagerClass(GetType(OnOffDefault)))) 'Dropdown Manager Class
            ' Unlike the Byte columns above, this is a plain Boolean with no dropdown manager, so
            ' it holds only two states.
            m_DbFields.Add(New DBField(TableName, Fields.Do_Not_Disturb.ToString, False, GetType(System.Boolean), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Do Not disturb in switch."))
            ' Both DnD lookups are optional (False) Guid columns, and each gets a matching
            ' Rule.None foreign key in CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.DndOptionGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoDnDOption.GUIDRelationship(), Nothing, Nothing, "Do Not disturb option"))
            m_DbFields.Add(New DBField(TableName, Fields.DndIncomingCallAlertGuid.ToString, False, GetType(System.Guid), 0, DbFieldDefault.Default, CiscoDnDIncomingCallAlert.GUIDRelationship(), Nothing, Nothing, "Do Not disturb"))

            ' The returned collection is the same instance now held in m_DbFields.
            Return m_DbFields

        End Function

        ''' <summary>
        ''' GUID is made unique, and so is CiscoPhoneGuid on its own. A second row carrying a
        ''' CiscoPhoneGuid already used in this table therefore violates the constraint, giving at
        ''' most one profile information row per CiscoPhone record.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' Looks the table up by TableName, so the DataSet is expected to already contain a
            ' table under that name with these columns.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CiscoPhoneGuid)) 'One Profile information per Extension Mobility

        End Sub

        ''' <summary>
        ''' The CiscoPhone link passes Rule.Cascade for both the delete and the update rule.
        ''' Deleting a phone row, or changing its GUID, carries through to the matching row here.
        ''' Every other link passes Rule.None, so changes to those lookup rows are not propagated
        ''' into this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            CiscoPhone.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoPhoneGuid), Rule.Cascade, Rule.Cascade)
            CiscoSoftKeyTemplate.RelateToGUID(dsNew, TableName, Fn(Fields.SoftkeyTemplateGuid), Rule.None, Rule.None)
            CiscoHoldMOHAudioSource.RelateToGUID(dsNew, TableName, Fn(Fields.UserHoldMohAudioSourceGuid), Rule.None, Rule.None)
            CiscoUserLocale.RelateToGUID(dsNew, TableName, Fn(Fields.UserLocaleGuid), Rule.None, Rule.None)
            CiscoDnDOption.RelateToGUID(dsNew, TableName, Fn(Fields.DndOptionGuid), Rule.None, Rule.None)
            CiscoDnDIncomingCallAlert.RelateToGUID(dsNew, TableName, Fn(Fields.DndIncomingCallAlertGuid), Rule.None, Rule.None)

        End Sub

        ''' <summary>
        ''' Adds no indexes; the unique constraints from CreateTableConstraints are the only keys
        ''' this class declares.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default property, so callers can write obj(Fields.Privacy) to get that column's DBField.
        ''' It reads through DBFields, which builds the collection on first use, and looks the
        ''' column up by the member's name string.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property

#End Region

#Region "IClsDataDefinition Implementation"
        ''' <summary>
        ''' Fixed text describing the table. It is separate from the Description column named in the
        ''' Fields enum, which is always qualified as Fields.Description.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Description = "Device Information Group for Extension Mobility profiles."
            End Get
        End Property

        ''' <summary>
        ''' Always True; no code here sets it otherwise.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name by default, such as "CiscoPhoneGuid", which is what the
        ''' DataSet and sync calls above use. With IncludeTableInName True, the same call returns
        ''' TableName &amp; ".CiscoPhoneGuid".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Lazy cache: the first read fills m_DbFields from GetFields, and every later read returns
        ''' that same collection without rebuilding it.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns TblName, the name that every DBField, constraint and foreign key in this class
        ''' is built against.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
#End Region

    End Class

    Partial Public Class CiscoDevicePool
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region "Fields"
        ''' <summary>
        ''' As in the other classes, member names double as column names through ToString and Fn.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Database Unique record ID.
            ''' </summary>
            ''' <remarks>Clustered primary key for all tables.</remarks>
            GUID

            ''' <summary>
            ''' Reference to the parent Switch table.
            ''' </summary>
            SwitchGUID

            ''' <summary>
            ''' If the sync is limited to this list of Device Pools
            ''' </summary>
            Include_in_Sync

            ''' <summary>
            ''' The JSON formatted list of Device Pools
            ''' </summary>
            DevicePoolJSON


            ''' <summary>
            ''' Device Pool name for Standard Sets
            ''' </summary>
            Device_Pool

        End Enum

#End Region

#Region "DataDefinition"
        ''' <summary>
        ''' Only adds the "SetManagement" action class. Unlike the device profile information table,
        ''' no switch sync inclusion or required parent is declared here.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim tmpProps As New Unique.Meta.DBSchema.MetaSchemaProperties()

            tmpProps.ActionClass.Add("SetManagement")

            Return tmpProps
        End Function

        ''' <summary>
        ''' Maps each old column name to its current enum name: Enabled becomes Include_in_Sync and
        ''' Name becomes Device_Pool. Each entry also carries a date literal. New names are taken
        ''' from the enum, so they follow any later rename of a member.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ColChanges As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

            'Deprecated field change: Enabled to Include_in_Sync
            ColChanges.Add(New Utility.ChangeSchemaItem("Enabled", Fields.Include_in_Sync.ToString, #5/4/2020#))

            'Deprecated field change: Name to Device_Pool
            ColChanges.Add(New Utility.ChangeSchemaItem("Name", Fields.Device_Pool.ToString, #5/28/2020#))

            Return ColChanges
        End Function

        ''' <summary>
        ''' SwitchGUID, Include_in_Sync and Device_Pool are flagged True; DevicePoolJSON is False.
        ''' The cached collection is shared with DBFields in the same way as the other classes.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            'Declare the key field
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Relates to the switch that this Device Pool relates to."))
            m_DbFields.Add(New DBField(TableName, Fields.Include_in_Sync.ToString, True, GetType(System.Boolean), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "If the sync is limited to this list of Device Pools"))
            ' The JSON text column passes length 0, the same as the Description column of the
            ' profile group.
            m_DbFields.Add(New DBField(TableName, Fields.DevicePoolJSON.ToString, False, GetType(System.String), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "The JSON formatted list of Device Pools"))
            ' Length 64. This column also forms half of the composite unique constraint and is the
            ' display column in GUIDRelationship.
            m_DbFields.Add(New DBField(TableName, Fields.Device_Pool.ToString, True, GetType(System.String), 64, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Device Pool name for Standard Sets"))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' The second constraint spans SwitchGUID and Device_Pool together. The same pool name may
        ''' appear under two different switches, but a second row with the same switch and the same
        ''' name is rejected.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Device_Pool))
        End Sub

        ''' <summary>
        ''' Links to the switch through RelateToGroupGUID with Rule.Cascade for delete and Rule.None
        ''' for update. Deleting a switch row removes its pools, but a change to the switch's key is
        ''' not carried into this table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default indexer over Fields, reading through the lazily built DBFields collection by
        ''' column name.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Creates a temporary instance only to reach its non-shared members. It returns a
        ''' relationship keyed on GUID with Device_Pool as the one extra column, for other tables to
        ''' pass into their DBField definitions.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim x As New CiscoDevicePool
            Return New DBField.SchemaRelationship(x, Fields.GUID.ToString, New String() {Fields.Device_Pool.ToString})
        End Function

        ''' <summary>
        ''' Adds a foreign key from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID column.
        ''' The delete and update rules are passed straight through, and the skipped optional
        ''' argument keeps its default. The referring table and this table are both looked up in
        ''' p_dsNew by name.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim CDP As New CiscoDevicePool
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CDP.TableName, p_GUIDFieldToRelate, CDP.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

#End Region

#Region "IClsDataDefinition Implementation"
        Public ReadOnly Property Description() As String
            Get
                Description = "Device Pools used for the Cisco Sync."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
#End Region

    End Class

    Partial Public Class CiscoCommonDeviceConfiguration
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

#Region "Fields"
        ''' <summary>
        ''' Member names are the column names, used through ToString and Fn.
        ''' </summary>
        Public Enum Fields
            ''' <summary>
            ''' Database Unique record ID.
            ''' </summary>
            ''' <remarks>Clustered primary key for all tables.</remarks>
            GUID

            ''' <summary>
            ''' Reference to the parent Switch table.
            ''' </summary>
            SwitchGUID

            ''' <summary>
            ''' Name for Standard Sets
            ''' </summary>
            Common_Device_Configuration

        End Enum

#End Region
#Region "DataDefinition"
        ''' <summary>
        ''' Only the "SetManagement" action class is added; no sync properties are set here.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim tmpProps As New Unique.Meta.DBSchema.MetaSchemaProperties()

            tmpProps.ActionClass.Add("SetManagement")

            Return tmpProps
        End Function

        ''' <summary>
        ''' One rename, Configuration_Name to Common_Device_Configuration, recorded with a date
        ''' literal. The new name comes from the enum member.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ColChanges As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)

            'Deprecated field change: Configuration_Name to Common_Device_Configuration
            ColChanges.Add(New Utility.ChangeSchemaItem("Configuration_Name", Fields.Common_Device_Configuration.ToString, #5/28/2020#))

            Return ColChanges
        End Function

        ''' <summary>
        ''' All three columns are flagged True. The collection is stored in m_DbFields and returned,
        ''' so DBFields reuses it after the first build.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            'Declare the key field
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Relates to the switch that this relates to."))
            ' Length 64, the same as Device_Pool. This column pairs with SwitchGUID in the
            ' composite unique constraint and is the display column in GUIDRelationship.
            m_DbFields.Add(New DBField(TableName, Fields.Common_Device_Configuration.ToString, True, GetType(System.String), 64, DbFieldDefault.Default, Nothing, Nothing, Nothing, "Name for Standard Sets"))

            Return m_DbFields

        End Function

        ''' <summary>
        ''' One configuration name per switch: SwitchGUID and Common_Device_Configuration are unique
        ''' together, while GUID is unique on its own.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Common_Device_Configuration))
        End Sub

        ''' <summary>
        ''' The Switch link uses cascade delete and no update rule, the same as CiscoDevicePool.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
        End Sub

        ''' <summary>
        ''' A temporary instance supplies the members. The result is keyed on GUID and carries
        ''' Common_Device_Configuration as its single extra column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Unique.Utilities.DBField.SchemaRelationship
            Dim x As New CiscoCommonDeviceConfiguration
            Return New DBField.SchemaRelationship(x, Fields.GUID.ToString, New String() {Fields.Common_Device_Configuration.ToString})
        End Function

        ''' <summary>
        ''' Builds a foreign key from the caller's column to this table's GUID using the caller's
        ''' delete and update rules. The skipped optional argument is left at its default.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim CDCC As New CiscoCommonDeviceConfiguration
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, CDCC.TableName, p_GUIDFieldToRelate, CDCC.Fn(Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        ''' <summary>
        ''' Adds no indexes beyond the unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' Default indexer that returns the DBField for a Fields member, by name, from the lazily
        ''' built collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                DBFieldItem = DBFields(WhichField.ToString)
            End Get
        End Property

#End Region

#Region "IClsDataDefinition Implementation"
        ''' <summary>
        ''' Fixed descriptive text, not stored as data.
        ''' </summary>
        Public ReadOnly Property Description() As String
            Get
                Description = "Common Device Configuration used for the Cisco Sync."
            End Get
        End Property

        ''' <summary>
        ''' Always True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                VisibleToUser = True
            End Get
        End Property

        ''' <summary>
        ''' Example: Fn(Fields.SwitchGUID) returns "SwitchGUID", and Fn(Fields.SwitchGUID, True)
        ''' prefixes TableName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then Fn = TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' The first read fills m_DbFields through GetFields, and later reads return that cached
        ''' collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                DBFields = m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns TblName, the table name shared by every definition and constraint in this class.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                TableName = TblName
            End Get
        End Property
#End Region

    End Class

End Namespace
