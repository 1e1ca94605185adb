' Describes a link table that pairs a standard directory record with a record referenced through
' CiscoDirectoryGuid, and tags each pair with a switch. Its columns come from the Fields enum
' through the same lazily cached DBFields and Fn pattern as the other schema classes, all four
' required. Constraints allow each directory pair to appear only once, and foreign keys make the
' two sides behave differently: changes to the CiscoDirectoryGuid target or the switch cascade
' into this table, while the standard directory side uses no rule. GetChanges records one column
' that was removed.
Imports Unique.Meta.DBSchema

Namespace Schema

Partial Public Class StandardDirectoryCiscoDirectoryAssoc
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' All four columns are flagged Y, and GetFields passes True as the required argument for each.
    ''' </summary>
    Enum Fields
        GUID                        'Y	    Guid	            Record's unique identifier.
        [StandardDirectoryGUID]     'Y	    Guid	            Related standard directory record, if the record exists.
        [CiscoDirectoryGuid]        'Y	    Guid	            Related CiscoDirectoryGuid, if the record exists.
        [SwitchGUID]                'Y    Guid                Reference to the switch related to the cisco record.
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties

        ' Both sides of the link are listed as action classes.
        GetMetaProperties.ActionClass.Add("StandardDirectory")
        GetMetaProperties.ActionClass.Add("CiscoPhone")
        ' Joins on the GUID column of the table referenced by CiscoDirectoryGuid, unlike the
        ' text-based joins in StandardDirectory.
        GetMetaProperties.CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.CiscoDirectoryGuid), "CiscoDirectory",
            CiscoDirectory.Fields.GUID.ToString))
    End Function

    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        GetChanges = New List(Of Utility.ChangeSchemaItem)
        ' Records that the CiscoDirectoryNumber column was dropped from this table.
        GetChanges.Add(Utility.ChangeSchemaItem.DeletedField("CiscoDirectoryNumber", #8-13-2019#))
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' The two relationship arguments reuse each side's shared GUIDRelationship, so the standard
    ''' directory side shows its directory number.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.StandardDirectoryGUID.ToString, True, GetType(Guid), 0, Utilities.DBFieldDefault.None, StandardDirectory.GUIDRelationship, , , "Related standard directory record, if the record exists."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.CiscoDirectoryGuid.ToString, True, GetType(Guid), 0, Utilities.DBFieldDefault.None, CiscoDirectory.GUIDRelationship, , , "Related CiscoDirectoryGuid, if the record exists."))
        ' SwitchGUID gets no relationship object here; its only link is the foreign key made in
        ' CreateForeignKeyConstraints.
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, Utilities.DBFieldDefault.None, , , , "Reference to the switch related to the cisco record."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ' The unique constraint covers the pair, so one standard directory can link to two
        ' different records, but the same two records can be linked only once.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.StandardDirectoryGUID), Fn(Fields.CiscoDirectoryGuid))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Standard directory changes use Rule.None, while changes to the CiscoDirectoryGuid target
        ' or the switch cascade, so deleting one of those removes the matching link rows here.
        StandardDirectory.RelateToGUID(dsNew, TableName, Fn(Fields.StandardDirectoryGUID), Data.Rule.None, Data.Rule.None)
        CiscoDirectory.RelateToGUID(dsNew, TableName, Fn(Fields.CiscoDirectoryGuid), Data.Rule.Cascade, Data.Rule.Cascade)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only these two columns get indexes here.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.CiscoDirectoryGuid))
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SwitchGUID))
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.SwitchGUID, True) yields TableName followed by ".SwitchGUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Links a standard directory record to an Cisco Directory record.  If any GUID value is null, it always means that the related record was deleted."
        End Get
    End Property


    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
