' Describes a table that links directory lines to a switch speed-dial group. Each row holds a
' group GUID, a directory-line GUID and an integer position. The base lazily builds and caches the
' field list and derives the unique constraints, foreign keys and indexes from it. The derived
' class supplies the table name, the description, the version stamp and a
' SwitchSpeedDialGroupProposed schema. That group schema is used for its own GUID relation and,
' through its SchemaDirectoryLine, for the directory-line relation.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.Attributes.Schema

Namespace Schema
    Partial Public MustInherit Class SwitchSpeedDialGroupUserBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

#Region "Meta"

        ''' <summary>
        ''' A new MetaSchemaProperties is built on every call, carrying only the action class
        ''' "Switch".
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim mcp = New MetaSchemaProperties
            mcp.ActionClass.Add("Switch")
            Return mcp
        End Function
#End Region

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property

        ''' <summary>
        ''' Adds GUID, the group reference, the directory-line reference, Position and the version
        ''' stamp. The names come from the Fields enum so that DBFieldItem can look them up.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            Dim fld As DBField

            fld = New DBField(TableName, Fields.SwitchSpeedDialGroupGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemGeneratedNull, , , , "Identifies the Switch SpeedDial Group.")
            m_DbFields.Add(fld)

            fld = New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemGeneratedNull, , , , "Identifies the User for the selected SpeedDial Group User.")
            m_DbFields.Add(fld)

            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, False, GetType(Integer), , DbFieldDefault.SystemGeneratedNull, , , , "Provides the position of the selected SpeedDial Group User."))

            ' The derived class supplies this field, and since it has no Fields member, Fn cannot
            ' name it.
            m_DbFields.Add(CreateVersionStampField)

            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The list is created once on the first read and reused afterwards. TableName is
                ' called during that build, so it must already be valid.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A directory line can be linked to a given speed-dial group only once. GUID is unique
            ' on its own.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchSpeedDialGroupGUID), Fn(Fields.DirectoryLineGUID))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both relations go through the group schema: first the directory line via its
            ' SchemaDirectoryLine, then the group via its RelateToGUID. Both use Rule.None for
            ' delete and update.
            SchemaSpeedDialGroup.SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.DirectoryLineGUID), System.Data.Rule.None, System.Data.Rule.None)
            SchemaSpeedDialGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSpeedDialGroupGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes on the two reference columns used by the foreign keys.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSpeedDialGroupGUID))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DirectoryLineGUID))

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' The Fields member's name must equal a name added in GetFields for the lookup to
                ' resolve.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String
                ' With table T and a PermName of DirectoryLineGUID, Fn(Fields.DirectoryLineGUID,
                ' True) gives "T.DirectoryLineGUID".
                fieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    fieldName = TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The parts are simply joined. With table T, SQLJoin(Fields.Position, "<", "5") gives
            ' "T.Position<5" when the PermName is Position.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' Relates another table's column to this table's GUID column using the caller's delete
            ' and update rules.
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Enum Fields
            GUID
            SwitchSpeedDialGroupGUID
            DirectoryLineGUID
            Position
        End Enum
        Public MustOverride ReadOnly Property SchemaSpeedDialGroup() As SwitchSpeedDialGroupBase
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Public Class SwitchSpeedDialGroupUserProposed
        Inherits SwitchSpeedDialGroupUserBase
        Private m_schLine As SwitchSpeedDialGroupBase
        Public Sub New()
            ' The base constructor runs first, and then SchemaSpeedDialGroup is filled in for
            ' CreateForeignKeyConstraints to use.
            MyBase.New()
            InitializeRelatedSchema()
        End Sub

        Private Sub InitializeRelatedSchema()
            ' m_schLine holds the speed-dial group schema, not a line schema.
            m_schLine = New SwitchSpeedDialGroupProposed()
        End Sub

        Public Overrides ReadOnly Property SchemaSpeedDialGroup() As SwitchSpeedDialGroupBase
            Get
                Return m_schLine
            End Get
        End Property

        Public Overrides ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Public Overrides ReadOnly Property Description() As String
            Get
                Return "Users within a Switch SpeedDial Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            ' Returns the shared VersionStamp field definition built for this table's name.
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class
End Namespace
