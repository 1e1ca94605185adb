' Describes the table that records which directory lines belong to which switch intercom group.
' Derived classes supply the table name, the version-stamp column and the parent group schema.
' Columns are built once into the m_DbFields cache and found by Fields enum name through DBFields,
' DBFieldItem and Fn. Both parent tables are reached through one object: SchemaIntercomGroup for
' the group, and its SchemaDirectoryLine for the member line. The derived class's choice of group
' schema therefore also fixes which directory-line table is referenced.
Imports Unique.CAIRS.Common.Schema.Definition
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
''' <summary>
''' Members within a Switch Intercom Group.
''' </summary>
Partial Public MustInherit Class SwitchIntercomGroupMemberBase
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ret As New MetaSchemaProperties
        ret.ActionClass.Add("Switch")
        Return ret
    End Function

    Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
        Get
            Return "SetDevice"
        End Get
    End Property

#Region "Table Creation"

#Region "DBFields"
    ''' <summary>
    ''' The fields related to this table.  Call DBFields to get them, not this directly; this function will be called as needed.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        ' Columns are added in this order: GUID, group key, directory-line key, Position, and last
        ' the derived class's version stamp.
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        Dim fieldSwitchIntercomGroupGUID As New DBField(TableName, Fields.SwitchIntercomGroupGUID.ToString, True, GetType(Guid),,,,,,"Identifies the Switch Intercom Group.")

        m_DbFields.Add(fieldSwitchIntercomGroupGUID)

        Dim fieldDirectoryLineGUID As New DBField(TableName, Fields.DirectoryLineGUID.ToString, True, GetType(Guid),,,,,,"Identifies the Member for the selected Intercom Group Member.")

        m_DbFields.Add(fieldDirectoryLineGUID)

        ' Position is an Integer with no uniqueness rule below, so two members of one group may
        ' share the same position value.
        m_DbFields.Add(New DBField(TableName, Fields.Position.ToString, False, GetType(Integer), , , , , , "Provides the position of the selected Intercom Group Member."))

        m_DbFields.Add(CreateVersionStampField())
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Table Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' A directory line may appear once per group but in several groups. Line L in groups A and
        ' B is accepted, but a second row for L in group A breaks the pair rule.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchIntercomGroupGUID), Fn(Fields.DirectoryLineGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The directory-line schema comes from the group schema. In
        ' SwitchIntercomGroupMemberProposed that is the SetDirectoryLineProposed held by its
        ' SwitchIntercomGroupProposed.
        SchemaIntercomGroup.SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.DirectoryLineGUID), System.Data.Rule.None, System.Data.Rule.None)
        SchemaIntercomGroup.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchIntercomGroupGUID), System.Data.Rule.None, System.Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' One non-unique index per parent key, since a group holds many members and a line can sit
        ' in several groups.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchIntercomGroupGUID))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.DirectoryLineGUID))
    End Sub

#End Region

#End Region

#Region "Properties"

#Region "Field Names"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the stored PermName; when IncludeTableInName is set it becomes TableName, a
            ' dot, then that name.
            Dim fld As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                fld = TableName & "." & fld
            End If
            Return fld
        End Get
    End Property

    ''' <summary>
    ''' This produces a table-qualified comparison of the form
    ''' "&lt;TableName&gt;.&lt;field&gt;&lt;Operator&gt;&lt;Value&gt;".
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' For example, SQLJoin(Fields.Position, ">", "0") gives TableName, a dot, the Position
        ' PermName, then ">0".
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#End Region

#Region "Create Fields for Foreign Keys"
    Friend Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' Lets another table's GUID column reference a member row; the referencing table receives
        ' the foreign key.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
    End Sub

#End Region

    Public Enum Fields
        GUID
        SwitchIntercomGroupGUID
        DirectoryLineGUID
        Position
    End Enum
    ''' <summary>
    ''' The member table's group foreign key and directory-line foreign key both depend on the
    ''' schema returned here.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaIntercomGroup As SwitchIntercomGroupBase
    Public MustOverride ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Public MustOverride ReadOnly Property Description As String
    Protected MustOverride Function CreateVersionStampField() As DBField
End Class
End Namespace
