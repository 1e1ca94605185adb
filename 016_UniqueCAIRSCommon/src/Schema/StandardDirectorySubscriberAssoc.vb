' Describes a link table joining standard directory records to subscribers, with one row for each
' pair. The columns follow the Fields enum and are built once through GetFields and cached by
' DBFields, with Fn and the indexer mapping enum members to column names. The pair of GUIDs is
' unique, and both foreign keys cascade, so changes to either parent flow into these rows.
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class StandardDirectorySubscriberAssoc
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    ''' <summary>
    ''' All three columns are flagged Y and are passed as required in GetFields.
    ''' </summary>
    Enum Fields
        GUID                            'Y   Guid                    Record's unique identifier.
        [StandardDirectoryGUID]         'Y   Guid                    Relates to associated standard directory.
        [SubscriberGUID]                'Y   Guid                    Relates to associated subscriber.
    End Enum

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        GetMetaProperties = New Meta.DBSchema.MetaSchemaProperties
        ' Both sides of the link are listed as action classes.
        GetMetaProperties.ActionClass.Add("StandardDirectory")
        GetMetaProperties.ActionClass.Add("Subscribers")
    End Function

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' No relationship objects are attached to the two GUID columns here; the links to their parent
    ''' tables come only from CreateForeignKeyConstraints.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.StandardDirectoryGUID.ToString, True, GetType(Guid), 0, Utilities.DBFieldDefault.None, , , , "Relates to associated standard directory."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(Guid), 0, Utilities.DBFieldDefault.None, , , , "Relates to associated subscriber."))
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
        ' The composite unique constraint allows a subscriber to link to many directories and a
        ' directory to many subscribers, but a given pair only once.
        Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.StandardDirectoryGUID), Fn(Fields.SubscriberGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Cascade on both keys means deleting a standard directory or a subscriber also deletes
        ' its link rows, and key updates are carried into them.
        StandardDirectory.RelateToGUID(dsNew, TableName, Fn(Fields.StandardDirectoryGUID), Data.Rule.Cascade, Data.Rule.Cascade)
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Data.Rule.Cascade, Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Only SubscriberGUID is indexed here.
        Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.SubscriberGUID))
    End Sub

    ''' <summary>
    ''' Looks up the field by enum name through DBFields, which builds the cache on first use.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.SubscriberGUID) returns "SubscriberGUID", prefixed with TableName and a dot when
    ''' IncludeTableInName is True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
End Class
End Namespace
