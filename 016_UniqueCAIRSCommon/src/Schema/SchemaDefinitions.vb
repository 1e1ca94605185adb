' Defines four database tables: one linking network device connections to connection paths, one
' pairing a network device port with a cross connect, one linking those pairings to connection
' paths, and one listing adapter types. Every class follows the same pattern. It builds its column
' list lazily into m_DbFields, names columns from its Fields enum, and adds unique constraints,
' foreign keys and non-unique indexes to the DataSet table found under TableName. The DataSet
' passed to the Create* methods must already hold this table and every table it refers to.
' CrossNetworkDevicePort and NetworkDeviceAdapterType also expose shared helpers so other tables
' can point foreign keys or lookups at their GUID column.
Option Strict On
Option Explicit On
Imports System
Imports System.Collections.Generic
Imports System.Data
Imports Unique.Utilities.ADOMod
Imports Infragistics.Win.UltraWinGrid

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Cairs.APIBase

Namespace Schema

    'NetworkDeviceConnectionPath
    Partial Public Class NetworkDeviceConnectionPath

        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Tags this table with one action class, "NetworkDevice". The two cross connect tables
        ''' below add "Connectivity" as well.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties
            ret.ActionClass.Add("NetworkDevice")
            Return ret
        End Function

        ''' <summary>
        ''' Every field builder, constraint and index in this class finds its DataSet table through
        ''' this name. DataSet.Tables returns Nothing for a name it lacks, so the table has to be
        ''' added before any Create* method runs.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


#Region " Field List "
        ''' <summary>
        ''' Builds the columns in declaration order and stores them in m_DbFields as it goes, so
        ''' calling it a second time replaces the cached collection. Each column name is the enum
        ''' member's ToString, so renaming a Fields member renames the column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            '> Fieldname GUID
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            '> Fieldname Network_Device_Connection_GUID
            m_DbFields.Add(New DBField(TableName, Fields.NetworkDeviceConnectionGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Relates to the connection of the network device ports."))
            '> Connection_Sequence
            m_DbFields.Add(New DBField(TableName, Fields.Connection_Sequence.ToString, True, GetType(Int32), , DbFieldDefault.None, , , , "The default order in which the connection paths are displayed."))
            '> Connection_Path_GUID
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionPathGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "The path related to this network connection."))

            Return m_DbFields
        End Function
#End Region

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' Builds the field list on first read only. Later reads return the same
                ' collection, so changes made to it persist for this instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is unique on its own. The pair constraint lets a path appear only once per
            ' connection. Connection_Sequence is in no constraint, so two rows for one connection
            ' may share a sequence number.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.NetworkDeviceConnectionGUID), Fn(Fields.ConnectionPathGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules means deleting or re-keying a NetworkDeviceConnection row
            ' carries through to its path rows. Rule.None on the path link leaves these rows alone
            ' when a ConnectionPath row changes.
            NetworkDeviceConnection.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkDeviceConnectionGUID), Rule.Cascade, Rule.Cascade)
            ConnectionPath.RelateToConnectionPathGUID(dsNew, TableName, Fn(Fields.ConnectionPathGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionPathGUID)}) 'This is not unique because it is already being handled and many connections could use the same path.
        End Sub

        ''' <summary>
        ''' Default property, so obj(Fields.GUID) returns the DBField. The lookup works because
        ''' GetFields registered each column under the same enum ToString.
        ''' </summary>
        Default Public Overloads ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare column name unless a qualified one is asked for. For example,
        ''' Fn(Fields.GUID, True) yields TableName &amp; ".GUID", while Fn(Fields.GUID) yields
        ''' "GUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Tracks connection paths that connect two network device ports."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Member names double as column names through ToString in GetFields, Fn and DBFieldItem,
        ''' so the spelling here is the spelling in the schema.
        ''' </summary>
        Public Enum Fields
            GUID
            NetworkDeviceConnectionGUID
            Connection_Sequence
            ConnectionPathGUID
        End Enum
    End Class
    'end NetworkDeviceConnectionPath

    'Cross Network Device Port sub module
#Region " Cross Network Device Port "
    'Cross Network Device Port: Using the field called Cross Connect GUID to tie to the CrossConnect table we have network device ports
    Partial Public Class CrossNetworkDevicePort
        Implements IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Carries two action classes, so the table belongs to both the NetworkDevice and
        ''' Connectivity groups.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties
            ret.ActionClass.Add("NetworkDevice")
            ret.ActionClass.Add("Connectivity")
            Return ret
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region " Field List "
        ''' <summary>
        ''' Two adapter type and serial number pairs are defined, one for the jack side and one for
        ''' the port side. Only the adapter columns, their serial numbers and the note pass False as
        ''' the third argument, which matches the descriptions calling the adapters optional.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            '> ID: Auto-generated SQL Server uniqueidentifier field
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            '> Cross_Connect_GUID
            m_DbFields.Add(New DBField(TableName, Fields.CrossConnectGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "The cross connect that this port is connected to."))
            '> Jack_Port_Number
            m_DbFields.Add(New DBField(TableName, Fields.Jack_Port_Number.ToString, True, GetType(Int32), , DbFieldDefault.None, , , , "Indicates the port number on the jack.  If the jack is not split into multiple ports, this value will be 1."))

            '> Network_Device_Adapter_Type_GUID
            Dim fldPortAdapter As New DBField(TableName, Fields.JackAdapterTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.None, NetworkDeviceAdapterType.GUIDRelationship("Jack_Adapter"), , , "Optional adapter to allow ports of different types to connect.")
            m_DbFields.Add(fldPortAdapter)
            '> Network_Device_Adapter_Serial_Number 
            Dim fldPortAdapterSN As New DBField(TableName, Fields.Jack_Adapter_Serial_Number.ToString, False, GetType(String), 255, DbFieldDefault.None, , , , "Serial number for the access port adapter.")
            m_DbFields.Add(fldPortAdapterSN)
            '> NetworkDevicePort GUID
            m_DbFields.Add(New DBField(TableName, Fields.NetworkDevicePortGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "The related network device port.  This port may not be a trunk or unknown port."))


            '> Network_Device_Adapter_Type_GUID
            Dim fldPortAdapter1 As New DBField(TableName, Fields.AccessAdapterTypeGUID.ToString, False, GetType(Guid), , DbFieldDefault.None, NetworkDeviceAdapterType.GUIDRelationship("Access_Adapter"), , , "Optional adapter to allow ports of different types to connect.")
            m_DbFields.Add(fldPortAdapter1)

            '> Network_Device_Adapter_Serial_Number for the trunk port adapter to this connection.
            Dim fldPortAdapterSN1 As New DBField(TableName, Fields.Access_Adapter_Serial_Number.ToString, False, GetType(String), 255, DbFieldDefault.None, , , , "Serial number for the trunk port adapter.")
            m_DbFields.Add(fldPortAdapterSN1)

            '> Notes
            m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Connection_Note.ToString, False, GetType(String), , DbFieldDefault.None, , , , "Notes related to the connection between these ports."))
            Return m_DbFields
        End Function
#End Region

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Lazy cache, as in the other tables. The first read fills m_DbFields through
                ' GetFields.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Separate unique constraints on the port and on the cross connect mean each appears
            ' in at most one row. A device port can therefore be paired with only one cross
            ' connect, and the reverse also holds.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.NetworkDevicePortGUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CrossConnectGUID)})
        End Sub


        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting or re-keying a CrossConnect row cascades to its pairing row. The device
            ' port and both adapter links use Rule.None, so changes to those parent rows do not
            ' reach this table.
            CrossConnect.RelateToCrossConnectGUID(dsNew, TableName, Fn(Fields.CrossConnectGUID), Rule.Cascade, Rule.Cascade)
            NetworkDevicePort.RelateToGUID(dsNew, TableName, Fn(Fields.NetworkDevicePortGUID), Rule.None, Rule.None)

            ' The access and jack adapter columns both relate to the GUID of
            ' NetworkDeviceAdapterType, one call per column.
            NetworkDeviceAdapterType.RelateToGUID(dsNew, TableName, Fn(Fields.AccessAdapterTypeGUID), Rule.None, Rule.None)
            NetworkDeviceAdapterType.RelateToGUID(dsNew, TableName, Fn(Fields.JackAdapterTypeGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Only the two adapter columns get plain indexes here. The port and cross connect
            ' columns already carry unique constraints from CreateTableConstraints.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.AccessAdapterTypeGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.JackAdapterTypeGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Default property keyed by the enum. It depends on GetFields having registered
                ' each column under the member's ToString.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Same naming rule as the other tables. Fn(Fields.CrossConnectGUID, True) gives
                ' TableName & ".CrossConnectGUID".
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of ports used at the distant end of a cross connect.  Connections between these ports and other ports"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        '*******************************************************************************
        '
        'Relationship by GUID
        '
        '*******************************************************************************
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' Creates a temporary instance only to read TableName and the GUID column name. It
            ' then makes p_GUIDFieldToRelate in p_TableToRelate a child of this table's GUID.
            ' CrossNetworkDevicePortPath uses it with cascading rules.
            Dim clsTemp As New CrossNetworkDevicePort
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsTemp.TableName, p_GUIDFieldToRelate, _
                clsTemp.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Enum order matches the order in which GetFields adds the columns. Member names are the
        ''' column names.
        ''' </summary>
        Public Enum Fields
            GUID
            CrossConnectGUID
            Jack_Port_Number
            JackAdapterTypeGUID
            Jack_Adapter_Serial_Number
            NetworkDevicePortGUID
            AccessAdapterTypeGUID
            Access_Adapter_Serial_Number
            Network_Device_Connection_Note
        End Enum
    End Class
#End Region


#Region " CrossNetworkDevicePortPath "
    Partial Public Class CrossNetworkDevicePortPath
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseSchema

        ''' <summary>
        ''' Grouped with NetworkDevice and Connectivity, like the pairing table it hangs from.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties
            ret.ActionClass.Add("NetworkDevice")
            ret.ActionClass.Add("Connectivity")
            Return ret
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region " Field List "
        ''' <summary>
        ''' Four required columns: a row key, a sequence that orders paths for one pairing, the
        ''' pairing row, and the path row.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            '> GUID
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            '> Cross_Path_Sequence 
            m_DbFields.Add(New DBField(TableName, Fields.Cross_Path_Sequence.ToString, True, GetType(Int32), , DbFieldDefault.None, , , , "Determines the order in which connection paths are connected to the port and cross connect."))
            '>  Network_Device_Access_Port_GUID
            m_DbFields.Add(New DBField(TableName, Fields.CrossNetworkDevicePortGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Reference to the connection between the device port and cross connect."))
            '> Connection_Path_GUID
            m_DbFields.Add(New DBField(TableName, Fields.ConnectionPathGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, , , , "Reference to the connection path."))

            Return m_DbFields
        End Function
#End Region

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The pair constraint stops the same path being listed twice for one port and cross
            ' connect pairing. Cross_Path_Sequence is not constrained, so duplicate sequence
            ' values are allowed.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.CrossNetworkDevicePortGUID), Fn(Fields.ConnectionPathGUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascades from CrossNetworkDevicePort, which itself cascades from CrossConnect.
            ' Deleting a cross connect in the DataSet therefore removes its pairing row and then
            ' these path rows. ConnectionPath uses Rule.None, as in NetworkDeviceConnectionPath.
            CrossNetworkDevicePort.RelateToGUID(dsNew, TableName, Fn(Fields.CrossNetworkDevicePortGUID), Rule.Cascade, Rule.Cascade)
            ConnectionPath.RelateToConnectionPathGUID(dsNew, TableName, Fn(Fields.ConnectionPathGUID), Rule.None, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ConnectionPathGUID)}) 'Not unique becuase multiple ports could have the same path.
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Looks up the DBField whose key equals the enum member's name, as registered in
                ' GetFields.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the enum name, prefixed with TableName and a dot when IncludeTableInName
                ' is True.
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Tracks connection paths related to a connection between a network device port and a cross connect."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Member names are used as column names, so CrossNetworkDevicePortGUID is the exact name
        ''' of the foreign key column.
        ''' </summary>
        Public Enum Fields
            GUID
            Cross_Path_Sequence
            CrossNetworkDevicePortGUID
            ConnectionPathGUID
        End Enum
    End Class
#End Region

#Region " NetworkDeviceAdapterType "
    Partial Public Class NetworkDeviceAdapterType
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsDatabaseSchema


        ''' <summary>
        ''' Uses the table's own name as its action class rather than a fixed literal like the other
        ''' tables, so the tag follows TblName.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim ret As New MetaSchemaProperties
            ret.ActionClass.Add(TblName)
            Return ret
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#Region " Field List "
        ''' <summary>
        ''' The adapter name is a required string of length 255. The media and WAN columns both look
        ''' up NetworkDevicePortType, with custom names "Media_Type" and "WAN_Port_Type" separating
        ''' the two links to the same table.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            '>GUID.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            '>Device_Connection_Adapter GUID
            m_DbFields.Add(New DBField(TableName, Fields.Network_Device_Adapter_Type.ToString, True, GetType(String), 255, DbFieldDefault.None, , , , "The type of network adapter.  These adapters are generally either a type of GBIC or SFP."))
            '> Media Type  GUID
            m_DbFields.Add(New DBField(TableName, Fields.MediaTypeGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, NetworkDevicePortType.GUIDRelationship("Media_Type"), , , "Inside connection type to the device."))
            '> WAN Port Type GUID
            m_DbFields.Add(New DBField(TableName, Fields.WANPortTypeGUID.ToString, True, GetType(Guid), , DbFieldDefault.None, NetworkDevicePortType.GUIDRelationship("WAN_Port_Type"), , , "Outside connection type to the network."))

            Return m_DbFields
        End Function
#End Region


        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' The adapter type name is unique, so two rows cannot share one name. This matters
            ' because GUIDRelationship offers that name as the column paired with the GUID.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Network_Device_Adapter_Type)})
        End Sub


        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both columns reference NetworkDevicePortType. Each call passes its own constraint
            ' name, so the two links between the same pair of tables stay distinct.
            NetworkDevicePortType.RelateToGUID(dsNew, TableName, Fn(Fields.MediaTypeGUID), Rule.None, Rule.None, "FK_PortType_MediaTypeGUID")
            NetworkDevicePortType.RelateToGUID(dsNew, TableName, Fn(Fields.WANPortTypeGUID), Rule.None, Rule.None, "FK_PortType_WanPortTypeGUID")
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes on both port type columns, because many adapter types may share a
            ' media or WAN type.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.MediaTypeGUID)})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WANPortTypeGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' Default property, so an instance indexed by a Fields member returns that
                ' column's DBField.
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.MediaTypeGUID) gives "MediaTypeGUID", and with True it gives
                ' TableName & ".MediaTypeGUID".
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Tracks network adapter types.  These adapters are generally either a type of GBIC or SFP, and are used when connecting network device ports."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        '*******************************************************************************
        '
        'Relationship by GUID
        '
        '*******************************************************************************
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' A temporary instance supplies the parent table name and its GUID column.
            ' CrossNetworkDevicePort calls this once for each adapter column, passing Rule.None
            ' for both rules.
            Dim clsTemp As New NetworkDeviceAdapterType
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsTemp.TableName, p_GUIDFieldToRelate, _
                clsTemp.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds a relationship from this table's GUID column, with an array holding only the
        ''' Network_Device_Adapter_Type column. The caller's customName is stored on it, which is
        ''' how CrossNetworkDevicePort gets separate "Jack_Adapter" and "Access_Adapter"
        ''' relationships. A new instance is created on each call.
        ''' </summary>
        Friend Shared Function GUIDRelationship(ByVal customName As String) As DBField.SchemaRelationship
            Dim clsTemp As New NetworkDeviceAdapterType
            Dim ret As New DBField.SchemaRelationship(clsTemp, Fields.GUID.ToString, New String() {Fields.Network_Device_Adapter_Type.ToString})
            ret.CustomTranslatedFieldName = customName
            Return ret
        End Function


        ''' <summary>
        ''' Member names are the column names. Network_Device_Adapter_Type is both a column and the
        ''' field named in GUIDRelationship, so renaming it affects both.
        ''' </summary>
        Public Enum Fields
            GUID
            Network_Device_Adapter_Type
            MediaTypeGUID
            WANPortTypeGUID
        End Enum
    End Class
#End Region

End Namespace
