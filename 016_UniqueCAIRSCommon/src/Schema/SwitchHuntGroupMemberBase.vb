' Describes a table of hunt group members that links a hunt group to a directory line, with an
' optional integer position. Derived classes supply the table name, description, version stamp and
' the hunt group schema. The directory line foreign key is reached through that hunt group schema.
' The field list is built lazily and feeds Fn, the indexer and SQLJoin. Constraints allow a
' directory line to join a given group only once.
Imports Unique.Utilities

Namespace Schema

Partial Public MustInherit Class SwitchHuntGroupMemberBase
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBetaSchema

    Public Enum Fields
        GUID
        SwitchHuntGroupGUID
        DirectoryLineGUID
        ''' <summary>
        ''' Position is not part of any unique constraint, so nothing here stops two members of one
        ''' group from sharing a value.
        ''' </summary>
        Position
    End Enum

#Region " Meta Properties and Constructor "

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProperties As New Meta.DBSchema.MetaSchemaProperties
        oProperties.ActionClass.Add("Switch")

        Return oProperties
    End Function

#End Region

    Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
        Get

            Return "SetDevice"

        End Get
    End Property

#Region " GetDBFields "

    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        ' Despite its variable name, this holds the SwitchHuntGroupGUID column.
        Dim fldSwitchGUID As New DBField(TableName, Fields.SwitchHuntGroupGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Switch Hunt Group.")

        m_DbFields.Add(fldSwitchGUID)

        Dim fldDirectoryLineGUID As New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(Guid), , , , , , "Identifies the Member for the selected Hunt Group Member.")
        m_DbFields.Add(fldDirectoryLineGUID)
        m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, False, GetType(Integer), , , , , , "Provides the position of the selected Hunt Group Member."))

        ' The derived class builds the version stamp column with its own TableName.
        m_DbFields.Add(CreateVersionStampField())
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

#End Region

#Region " Create Constraints "

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.GUID)})
        ' Unique pair: one line can belong to groups A and B, but only once to group A.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchHuntGroupGUID), Fn(Fields.DirectoryLineGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The directory line schema is taken from the hunt group schema, so members and groups
        ' reference the same directory line table. SchemaHuntGroup must already be set by the
        ' derived constructor.
        SchemaHuntGroup.SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.DirectoryLineGUID), Rule.None, Rule.None)
        ' Points SwitchHuntGroupGUID at the hunt group's GUID column through that schema's
        ' RelateToGUID, with Rule.None for delete and update.
        SchemaHuntGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchHuntGroupGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Separate indexes serve lookups by group and by directory line.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchHuntGroupGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.DirectoryLineGUID)})

    End Sub

#End Region

#Region " Field Properties and Functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then Fn = Me.TableName & "." & Fn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region

    Public MustOverride ReadOnly Property Description As String

    Protected MustOverride Function CreateVersionStampField() As DBField

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public MustOverride ReadOnly Property SchemaHuntGroup As SwitchHuntGroupBase

    Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' This table's GUID becomes the parent column for whichever child table and column the
        ' caller names.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

End Class

End Namespace
