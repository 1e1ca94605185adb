' Describes a table of entries in a switch speed-dial group. Each row ties a group GUID to a phone
' number string, with an optional member name and an integer position. The base builds the field
' list once and caches it, and derives the unique constraints, the single foreign key and the
' indexes from it. The derived class supplies the table name, the description, the version stamp
' and a SwitchSpeedDialGroupProposed schema whose RelateToGUID creates the group relation. The
' constraint and index methods expect the table to be in the DataSet already.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.Attributes.Schema

Namespace Schema
    Partial Public MustInherit Class SwitchSpeedDialGroupMemberBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

#Region "Meta"

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, tagged with the action class "Switch".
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
        ''' Adds GUID, the group reference, Phone_Number, Member_Name, Position and the version
        ''' stamp. Each name is its Fields member's ToString so that DBFieldItem can find it again.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            Dim fld As DBField

            fld = New DBField(TableName, Fields.SwitchSpeedDialGroupGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemGeneratedNull, , , , "Identifies the Switch Speed Dial Group.")
            m_DbFields.Add(fld)

            ' Here the member is identified by a phone number string, not by a GUID reference, so
            ' no foreign key is built for it.
            fld = New DBField(TableName, Fields.Phone_Number.ToString, True, GetType(String), 50, DbFieldDefault.SystemGeneratedNull, , , , "Identifies the Member for the selected Speed Dial Group Member.")
            m_DbFields.Add(fld)

            m_DbFields.Add(New DBField(TableName, Fields.Member_Name.ToString, False, GetType(String), 50, DbFieldDefault.SystemGeneratedNull, , , , "The name related to this member."))

            m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, False, GetType(Integer), , DbFieldDefault.SystemGeneratedNull, , , , "Provides the position of the selected Speed Dial Group Member."))

            ' This field has no Fields member, so DBFieldItem and Fn cannot reach it.
            m_DbFields.Add(CreateVersionStampField)

            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the list, and later reads return the cached collection.
                ' TableName must already be valid because GetFields calls it.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            ' A phone number can appear only once per speed-dial group but may repeat across
            ' groups.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchSpeedDialGroupGUID), Fn(Fields.Phone_Number))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' This table has only one relation, to the group's GUID, created with Rule.None for
            ' both delete and update.
            SchemaSpeedDialGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchSpeedDialGroupGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSpeedDialGroupGUID))
            ' Phone_Number is indexed even though it has no foreign key, which supports lookups by
            ' number.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Phone_Number))

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Resolves the field by the enum name. A Fields member with no field of that name
                ' in GetFields has nothing to find.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String
                ' With table T and a PermName of Phone_Number, Fn(Fields.Phone_Number, True) gives
                ' "T.Phone_Number".
                fieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    fieldName = TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Nothing is inserted between the parts. With table T, SQLJoin(Fields.Phone_Number, "
            ' = ", "@p") gives "T.Phone_Number = @p" when the PermName matches.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' Passes the other table and its column with this table and its GUID column, so that
            ' column can refer to rows here.
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Each name is also the key of the field built in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchSpeedDialGroupGUID
            Phone_Number
            Member_Name
            Position
        End Enum
        Public MustOverride ReadOnly Property SchemaSpeedDialGroup() As SwitchSpeedDialGroupBase
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Public Class SwitchSpeedDialGroupMemberProposed
        Inherits SwitchSpeedDialGroupMemberBase
        Private m_schLine As SwitchSpeedDialGroupBase
        Public Sub New()
            ' The group schema is created right after the base constructor, so
            ' SchemaSpeedDialGroup is set once construction ends.
            MyBase.New()
            InitializeRelatedSchema()
        End Sub

        Private Sub InitializeRelatedSchema()
            ' The field name m_schLine aside, it holds the speed-dial group schema.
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
                Return "Members within a Switch SpeedDial Group.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        Protected Overrides Function CreateVersionStampField() As DBField
            ' Takes the version stamp from the shared VersionStamp definition for this table's
            ' name.
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class
End Namespace
