Imports System.Data
Imports System.Data.SqlClient
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta.DBSchema


Namespace Schema
''' <summary>
'''  Contains the schema for the CALTETIXDevice table in the database.
''' </summary>
''' <remarks></remarks>
Public Class CALTETIXDevice
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' The table name for the CALTETIXDevice table in the cairs database.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Const TblName As String = "CALTETIXDevice"

    Public Sub New()

    End Sub


    ''' <summary>
    ''' The table is listed first and CALTETIXStation second; CALTETIXStation lists the same pair in the
    ''' opposite order. Sync covers this table and its children. The fields sync needs are
    ''' SwitchGUID and CALTETIX_Device_Name, the same pair that is unique per row in
    ''' CreateTableConstraints.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaSchema As New MetaSchemaProperties
        MetaSchema.ActionClass.Add(TblName)
        MetaSchema.ActionClass.Add("CALTETIXStation")

        MetaSchema.SwitchSyncProps.ChildIncluded = True
        MetaSchema.SwitchSyncProps.Included = True
        MetaSchema.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.CALTETIX_Device_Name))
        MetaSchema.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGUID))

        Return MetaSchema
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' This builds a new collection and stores it in m_DbFields itself. Calling it again replaces
    ''' the cached collection that DBFields hands out.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , , Switch.GUIDRelationship, , DBField.SqlAggregateType.None, "Relates to the cairs.net switch record that this data was synced under."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXSetTypeGUID.ToString, False, GetType(System.Guid), , , CALTETIXSetTypeOrUserAgent.GUIDRelationship, , DBField.SqlAggregateType.None, "Identifies the Set Type.  In version 9.1 of the CALTETIX 3C and later, this field is required and should be marked as 'Required by Administrator in cairs'."))
        m_DbFields.Add(New DBField(TableName, Fields.MAC_Address.ToString, True, GetType(System.String), 128, , , , DBField.SqlAggregateType.None, "The MAC Address of the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Name.ToString, True, GetType(System.String), 200, , , , DBField.SqlAggregateType.None, "The name of the device."))
        ' The value is stored as an Int32, and the drop-down is built from the DeviceType enum.
        ' Stored numbers therefore only mean something while they match that enum's values.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Type.ToString, True, GetType(System.Int32), , , , , DBField.SqlAggregateType.None, "The type of device, as defined in the CALTETIX API.", , New DBField.EnumDropdownManagerClass(Of Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase.DeviceType)))
        ' The LAN relationship is filtered on this row's SwitchGUID, so LAN choices are tied to
        ' the switch the device was synced under.
        Dim lanFilter As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.AsRelationship, Fn(Fields.SwitchGUID))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXLanGUID.ToString, False, GetType(System.Guid), , , CALTETIXLan.GUIDRelationship, , DBField.SqlAggregateType.None, "Reference to the LAN ID.", , , , lanFilter))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Configured.ToString, True, GetType(System.Boolean), , , , , DBField.SqlAggregateType.None, "Indicates whether or not the phone has been configured."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Software_Version.ToString, False, GetType(System.String), 50, , , , DBField.SqlAggregateType.None, "The software version of the phone."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Device_Description.ToString, False, GetType(System.String), 50, , , , DBField.SqlAggregateType.None, "The software version of the phone."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The field list is built on first access only and reused on later calls.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        ' A device name is unique only within one switch, so the same name may appear under
        ' different switches.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.CALTETIX_Device_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With Rule.None, deleting or re-keying a switch or LAN does not cascade to device rows.
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Me.Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        CALTETIXLan.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.CALTETIXLanGUID), Rule.None, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXSetTypeGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.CALTETIXLanGUID)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property


    ''' <summary>
    ''' Enum member names are the column names. For example, Fn(Fields.MAC_Address, True) gives
    ''' "CALTETIXDevice.MAC_Address".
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
            Return "Holds the sync data from the CALTETIX device.  CALTETIX related table: NetworkInterface"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


    ''' <summary>
    ''' Creates a relationship between the GUID of the given table to the CALTETIXDevice table. 
    ''' </summary>
    ''' <param name="p_dsNew">The dataset to which the relationship will be added.</param>
    ''' <param name="p_TableToRelate">The table to which the relationship will be applied.</param>
    ''' <param name="p_GUIDFieldToRelate">The field from which the relationship will be attached.</param>
    ''' <remarks></remarks>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' The instance is used only for its table name and GUID column name. The key links
        ' p_TableToRelate.p_GUIDFieldToRelate to CALTETIXDevice.GUID.
        Dim parentPhoneTable As New CALTETIXDevice
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, parentPhoneTable.TableName, p_GUIDFieldToRelate, parentPhoneTable.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a new DBField.SchemaRelationship object corresponding to a relationship between this table and another given table. 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim parentPhoneTable As New CALTETIXDevice
        ' Related rows are shown in drop-downs by device name and MAC address.
        Return New DBField.SchemaRelationship(parentPhoneTable, Fields.GUID.ToString, {Fields.CALTETIX_Device_Name.ToString, Fields.MAC_Address.ToString})
    End Function

    ''' <summary>
    ''' Each member's ToString becomes a column name, so renaming a member renames the column. Only
    ''' members added in GetFields become columns, and Switch is not added.
    ''' </summary>
    Enum Fields
        GUID
        CALTETIXSetTypeGUID
        SwitchGUID
        [Switch]
        MAC_Address
        CALTETIX_Device_Name
        CALTETIX_Device_Type
        CALTETIXLanGUID
        CALTETIX_Device_Configured
        CALTETIX_Device_Software_Version
        CALTETIX_Device_Description
    End Enum



End Class
End Namespace
