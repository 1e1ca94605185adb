Imports System.Data
Imports System.Data.SqlClient
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
'''  Contains the schema for the CALTETIXStation table in the database.
''' </summary>
''' <remarks></remarks>
Public Class CALTETIXStation
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' The table name for the CALTETIXStation table in the cairs database.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Const TblName As String = "CALTETIXStation"

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Sync needs station name, port and SwitchGUID. Row uniqueness is enforced on SwitchGUID,
    ''' CALTETIXDeviceGUID and CALTETIX_Port instead, and the name is not part of it.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaSchema As New MetaSchemaProperties
        MetaSchema.ActionClass.Add("CALTETIXDevice")
        MetaSchema.ActionClass.Add(TblName)
        MetaSchema.SwitchSyncProps.ChildIncluded = True
        MetaSchema.SwitchSyncProps.Included = True
        MetaSchema.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Station_Name))
        MetaSchema.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Port))
        MetaSchema.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))

        ' This links this table's GUID to SwitchSyncRequest.SyncRecordGUID, so sync request rows
        ' can refer to a station row.
        MetaSchema.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.GUID), "SwitchSyncRequest", SwitchSyncRequest.Fields.SyncRecordGUID.ToString))
        ' A station requires a parent CALTETIXDevice, found through CALTETIXDeviceGUID.
        MetaSchema.SwitchSyncProps.AddRequiredParent("CALTETIXDevice", Fn(Fields.CALTETIXDeviceGUID), "")
        Return MetaSchema
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        ' No display relationship is passed for this GUID. The link to CALTETIXDevice comes only from
        ' the foreign key made in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXDeviceGUID.ToString, True, GetType(System.Guid), , , , , DBField.SqlAggregateType.None, "The CALTETIX device this station is assigned to."))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , , Switch.GUIDRelationship, , DBField.SqlAggregateType.None, "Relates to the cairs.net switch record that this data was synced under."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Name.ToString, True, GetType(System.String), 200, , , , DBField.SqlAggregateType.None, "The name of the station."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Port.ToString, True, GetType(System.Int32), , , , , DBField.SqlAggregateType.None, "The port for this station."))
        ' One filter object keyed on SwitchGUID is shared by the profile, zone, pickup group and
        ' telephony area fields. All four lists are therefore tied to the row's switch.
        Dim ProfileFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AllFieldsPresent, Fn(Fields.SwitchGUID))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXProfileGUID.ToString, False, GetType(System.Guid), , , CALTETIXProfile.GUIDRelationship, , DBField.SqlAggregateType.None, "The CALTETIX profile associated with this station.", , , , ProfileFilter))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXZoneGUID.ToString, False, GetType(System.Guid), , , CALTETIXZone.GUIDRelationship, , DBField.SqlAggregateType.None, "The CALTETIX zone associated with this station.", , , , ProfileFilter))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXPickupGroupGUID.ToString, False, GetType(System.Guid), , , CALTETIXPickupGroup.GUIDRelationship, , DBField.SqlAggregateType.None, "The CALTETIX pickup group, if any, that this station is a member of.", , , , ProfileFilter))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXTelephonyAreaGUID.ToString, False, GetType(System.Guid), , , CALTETIXTelephonyArea.GUIDRelationship, , DBField.SqlAggregateType.None, "The CALTETIX telephony area associated with this station.", , , , ProfileFilter))

        ' These four flags are added with no length or description.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_In_Service.ToString, True, GetType(System.Boolean)))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Drop_Loop_Current.ToString, True, GetType(System.Boolean)))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Stutter_Dial_Tone.ToString, True, GetType(System.Boolean)))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Station_Hot_Desk_Enabled.ToString, True, GetType(System.Boolean)))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The field list is built on first access and cached in m_DbFields. GetFields also
            ' assigns that field when it runs.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' A port may appear only once per device per switch. Two devices can both use the same
        ' port number.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.CALTETIXDeviceGUID), Fn(Fields.CALTETIX_Port)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' This is the only cascading key. Deleting a device, or changing its GUID, deletes or
        ' updates its stations. The other parents use Rule.None and leave station rows untouched.
        CALTETIXDevice.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXDeviceGUID), DeleteRule:=Rule.Cascade, UpdateRule:=Rule.Cascade)
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Me.Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        CALTETIXProfile.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXProfileGUID), Rule.None, Rule.None)
        CALTETIXPickupGroup.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXPickupGroupGUID), Rule.None, Rule.None)
        CALTETIXTelephonyArea.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXTelephonyAreaGUID), Rule.None, Rule.None)
        CALTETIXZone.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXZoneGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXDeviceGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXPickupGroupGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXProfileGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXTelephonyAreaGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXZoneGUID)})

    End Sub

    ''' <summary>
    ''' The lookup is by the enum member's name. It finds a field only for members that GetFields
    ''' added.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property


    ''' <summary>
    ''' Enum member names are the column names. For example, Fn(Fields.CALTETIX_Port, True) gives
    ''' "CALTETIXStation.CALTETIX_Port".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then
                Fn = Me.TableName & "." & Fn
            End If
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Holds the sync data from the CALTETIX station.  CALTETIX related table: InsideLine"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    'Creates a relationship on the GUID of this table such that it works with the table p_TableToRelate which has an
    'existing field GUID to relationship to on this table.
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' The instance is used only for its table name and GUID column name. The key links
        ' p_TableToRelate.p_GUIDFieldToRelate to CALTETIXStation.GUID.
        Dim parentStationTable As New CALTETIXStation
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, parentStationTable.TableName, p_GUIDFieldToRelate, parentStationTable.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    'Creates a DBField.SchemaRelationship such that when used as the DBField.RelatedTo object, it will create the forward drop-down relationship.
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim parentStationTable As New CALTETIXStation
        ' Related rows are shown in drop-downs by station name only.
        Return New DBField.SchemaRelationship(parentStationTable, Fields.GUID.ToString, {Fields.CALTETIX_Station_Name.ToString})
    End Function


    ''' <summary>
    ''' Each member's ToString becomes a column name, so renaming a member renames the column.
    ''' Switch, CALTETIX_Station_Ring_Type, CALTETIX_Station_Enbloc_Dialing, CALTETIXStation_Ringer_Delay and
    ''' CALTETIXStation_Ringer_Default_Level are not added in GetFields, so they get no column.
    ''' </summary>
    Enum Fields
        GUID
        CALTETIXDeviceGUID
        SwitchGUID
        [Switch]
        CALTETIX_Station_Name
        CALTETIX_Port
        CALTETIXProfileGUID
        CALTETIXZoneGUID
        CALTETIXPickupGroupGUID
        CALTETIXTelephonyAreaGUID

        CALTETIX_Station_In_Service
        CALTETIX_Station_Ring_Type
        CALTETIX_Station_Drop_Loop_Current
        CALTETIX_Station_Stutter_Dial_Tone
        CALTETIX_Station_Hot_Desk_Enabled
        CALTETIX_Station_Enbloc_Dialing
        CALTETIXStation_Ringer_Delay
        CALTETIXStation_Ringer_Default_Level
    End Enum


End Class
End Namespace
