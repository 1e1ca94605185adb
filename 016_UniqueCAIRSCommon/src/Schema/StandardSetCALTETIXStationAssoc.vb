' Defines the table that pairs a standard set device with a switch station, and also keeps the
' station's ID in the switch and the owning switch. DBFields builds the fields once and caches
' them. The schema builder then applies constraints, the one switch foreign key and an index to a
' DataSet. The device and station links are declared only as custom relationships in
' GetMetaProperties, not as DataSet foreign keys. This fits the Description's note that a null
' GUID means the related record was deleted.
Imports Unique.Utilities

Namespace Schema
Partial Public Class StandardSetCALTETIXStationAssoc
 Implements IClsDatabaseSchema
 Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oretval As New Meta.DBSchema.MetaSchemaProperties
        With oretval
            .ActionClass.Add("StandardSetDevice")
            .ActionClass.Add("StandardButton")
            .ActionClass.Add("CALTETIXStation")
            .ActionClass.Add("CALTETIXStationAddress")
            .SwitchSyncProps.ChildIncluded = True
            ' The two GUID fields carry no relationship in GetFields and get no foreign key in
            ' CreateForeignKeyConstraints. These entries are the only place their targets,
            ' StandardSetDevice and CALTETIXStation by GUID, are named.
            .CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.StandardSetDeviceGUID), "StandardSetDevice", StandardSetDevice.Fields.GUID.ToString))
            .CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.CALTETIXStationGUID), "CALTETIXStation", CALTETIXStation.Fields.GUID.ToString))
        End With
        Return oretval
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property
    Private Function GetFields() As DBFieldCollection

        m_DbFields = New DBFieldCollection
        'This shouldn't iterate automatically; it is the primary key that is used to look up Standard Set Departments
        'and so must not iterate or be reassigned to a different User record!
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.AUTOINCREMENT))
        m_DbFields.Add(New DBField(TableName, Fields.StandardSetDeviceGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, , , , "Related standard set button, if the record exists."))
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXStationGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, , , , "Related CALTETIX Station, if the record exists."))
        ' CALTETIXStationID is the only field whose third argument is False. It holds the switch's
        ' own station ID as text of up to 255 characters.
        m_DbFields.Add(New DBField(TableName, Fields.CALTETIXStationID.ToString, False, GetType(String), 255, DbFieldDefault.BLANK, , , , "Related CALTETIX Station ID in switch, if the record exists in the switch."))

        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.BLANK, , , , "Reference to the switch related to the CALTETIX record."))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The device and station GUIDs are each unique on their own, so a device links to at most one
    ''' station and a station to at most one device.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.StandardSetDeviceGUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.CALTETIXStationGUID))
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Only the switch gets a DataSet foreign key here, with Cascade for both rules, unlike the
        ' None used for the switch link in the user-address table.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)

    End Sub
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only SwitchGUID gets a plain index; the device and station GUIDs already have unique
        ' constraints.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As StandardSetCALTETIXStationAssoc.Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property


    Public Overloads ReadOnly Property Fn(ByVal WhichField As StandardSetCALTETIXStationAssoc.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If (IncludeTableInName = True) Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Links a standard set device to an CALTETIX Station record.  If any GUID value is null, it always means that the related record was deleted."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
