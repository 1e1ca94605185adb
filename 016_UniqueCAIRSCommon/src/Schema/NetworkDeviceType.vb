' Defines the network device type table. It holds a name, OID, vendor and description, plus one
' default port type and one start/end port number pair for each of four port modes: trunk, access,
' mixed and patch. GetFields builds the DBField list from the Fields enum, and DBFields caches it
' lazily in m_DbFields. The three Create methods each take a DataSet that must already hold this
' table by name, and each of the four port type columns gets both a foreign key to
' NetworkDevicePortType and a non-unique index. The shared RelateToGUID and GUIDRelationship let
' other tables point at this one by its GUID.
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
Partial Public Class NetworkDeviceType
    Implements IClsDataDefinition, IClsDatabaseSchema

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaProps As New DBSchema.MetaSchemaProperties
        MetaProps.ActionClass.Add(TblName)
        Return MetaProps
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the collection and overwrites m_DbFields each time it runs. Lookups elsewhere use
    ''' the enum member names, so every name added here must match a Fields member.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGUID))
        ' Name, OID and vendor use DbFieldDefault.MustSpecifyData instead of a generated default.
        ' Device_Type_Name is also made unique in CreateTableConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.Device_Type_Name.ToString, True, GetType(String), 200, DbFieldDefault.MustSpecifyData, , , , "The type of network device."))
        ' Unlike the other rows, this call passes the trailing optional arguments explicitly as
        ' False, Nothing, False, Nothing, Nothing.
        m_DbFields.Add(New DBField(TableName, Fields.Device_Type_OID.ToString, False, GetType(String), 100, DbFieldDefault.MustSpecifyData, , , , "The Unique OID (Object Identifier) that relates to this type of device.", False, Nothing, False, Nothing, Nothing))
        m_DbFields.Add(New DBField(TableName, Fields.Device_Type_Vendor.ToString, True, GetType(String), 100, DbFieldDefault.MustSpecifyData, , , , "The name of the vendor that manufactures this type of device."))
        ' Each port type column takes its relationship from
        ' NetworkDevicePortType.GUIDRelationship, with a separate string per mode, such as
        ' "Default_Trunk_Port_Type" here.
        m_DbFields.Add(New DBField(TableName, Fields.DefaultTrunkPortTypeGUID.ToString, False, GetType(Guid), , , Schema.NetworkDevicePortType.GUIDRelationship("Default_Trunk_Port_Type"), , , "The default port type for this port mode."))
        ' The same pattern repeats for access, mixed and patch below: a port type GUID column
        ' followed by its integer start and end columns.
        m_DbFields.Add(New DBField(TableName, Fields.Default_Start_Trunk_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_End_Trunk_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultAccessPortTypeGUID.ToString, False, GetType(Guid), , , Schema.NetworkDevicePortType.GUIDRelationship("Default_Access_Port_Type"), , , "The default port type for this port mode."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_Start_Access_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_End_Access_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultMixedPortTypeGUID.ToString, False, GetType(Guid), , , Schema.NetworkDevicePortType.GUIDRelationship("Default_Mixed_Port_Type"), , , "The default port type for this port mode."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_Start_Mixed_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_End_Mixed_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.DefaultPatchPortTypeGUID.ToString, False, GetType(Guid), , , Schema.NetworkDevicePortType.GUIDRelationship("Default_Patch_Port_Type"), , , "The default port type for this port mode."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_Start_Patch_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        m_DbFields.Add(New DBField(TableName, Fields.Default_End_Patch_Port.ToString, False, GetType(Integer), , , , , , "If both start and end are specified for this port type, the ports will be created automatically with the record."))
        ' This is the only string column defined without a length argument.
        m_DbFields.Add(New DBField(TableName, Fields.Device_Type_Description.ToString, False, GetType(String), , , , , , "A description of the device type."))
        Return m_DbFields
    End Function

    ''' <summary>
    ''' The first read builds the field list, and later reads return the cached collection.
    ''' </summary>
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


    ''' <summary>
    ''' Two unique constraints, so two rows can share neither a GUID nor a Device_Type_Name.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.GUID))
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.Device_Type_Name))
    End Sub

    ''' <summary>
    ''' Each default port type column becomes a foreign key to NetworkDevicePortType. Rule.None is
    ''' passed for both rules, so changes to a port type take no action on the rows that reference
    ''' it.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        NetworkDevicePortType.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DefaultTrunkPortTypeGUID), Rule.None, Rule.None, "")
        NetworkDevicePortType.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DefaultAccessPortTypeGUID), Rule.None, Rule.None, "")
        NetworkDevicePortType.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DefaultMixedPortTypeGUID), Rule.None, Rule.None, "")
        NetworkDevicePortType.RelateToGUID(dsNew, Me.TableName, Fn(Fields.DefaultPatchPortTypeGUID), Rule.None, Rule.None, "")
    End Sub

    ''' <summary>
    ''' Indexes the same four foreign key columns, non-unique because many device types can share
    ''' one default port type.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.DefaultTrunkPortTypeGUID))
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.DefaultAccessPortTypeGUID))
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.DefaultMixedPortTypeGUID))
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(NetworkDeviceType.Fields.DefaultPatchPortTypeGUID))
    End Sub

    Public Enum Fields
        GUID
        Device_Type_Name
        Device_Type_OID
        Device_Type_Vendor
        DefaultTrunkPortTypeGUID
        Default_Start_Trunk_Port
        Default_End_Trunk_Port
        DefaultAccessPortTypeGUID
        Default_Start_Access_Port
        Default_End_Access_Port
        DefaultMixedPortTypeGUID
        Default_Start_Mixed_Port
        Default_End_Mixed_Port
        DefaultPatchPortTypeGUID
        Default_Start_Patch_Port
        Default_End_Patch_Port
        Device_Type_Description
    End Enum

    ''' <summary>
    ''' Looks up the enum member's name in DBFields, which builds the cache on first use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Device_Type_OID) gives "Device_Type_OID", and passing True prefixes
    ''' TableName and a dot.
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property


    Public ReadOnly Property Description As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' A temporary instance supplies this table's name and GUID column. CreateForeignKey then links
    ''' p_GUIDFieldToRelate in p_TableToRelate to it, using the given delete and update rules.
    ''' </summary>
    Friend Shared Sub RelateToGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
        Dim DeviceType As New NetworkDeviceType
        CreateForeignKey(p_dsNew, p_TableToRelate, DeviceType.TableName, p_GUIDFieldToRelate, DeviceType.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    ''' <summary>
    ''' Returns a relationship to this table for another table's DBField definitions. GUID is named
    ''' as the key field and Device_Type_Name as the single extra field in the array.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim DeviceType As New NetworkDeviceType
        Return New DBField.SchemaRelationship(DeviceType, Fields.GUID.ToString, New String() {Fields.Device_Type_Name.ToString})
    End Function
End Class
End Namespace
