' Describes a hunt group table that belongs to a switch and its site and may name a pilot member
' directory line. Derived classes supply the table name, description, version stamp field and
' directory line schema, so one column layout serves each concrete table. The field list is built
' lazily through DBFields, and every constraint, index and SQL fragment takes its column names
' from it through Fn. Foreign keys point at the directory line, site and switch tables.
' RelateToGUID lets other tables, such as hunt group members, point at this table's GUID.
Imports Unique.Utilities

Namespace Schema

Partial Public MustInherit Class SwitchHuntGroupBase
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBetaSchema

    ''' <summary>
    ''' Enum names double as DBField lookup keys, since GetFields adds each column under
    ''' Fields.X.ToString; keep both lists in step.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchSiteGUID
        SwitchGUID
        PilotMemberDirectoryLineGUID

        Hunt_Group_Name
        Hunt_Group_Type
        Description

        Centrex_Group
        Ring_Type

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
        m_DbFields = New DBFieldCollection

        ' GUID gets a new-GUID default and is the parent column that RelateToGUID exposes to other
        ' tables.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString, False, GetType(Guid), , , , , , "The site for the related switch."))
        ' Only SwitchGUID is given the Switch relationship argument; the site and pilot columns
        ' pass False and no relationship.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.SwitchGUIDRelationship, , , "Identifies the Switch."))
        m_DbFields.Add(New DBField(TableName, Fields.PilotMemberDirectoryLineGUID.ToString, False, GetType(Guid), , , , , , "Identifies the Pilot Member."))

        ' The name, type and ring columns are capped at 35 characters and Centrex_Group at 15,
        ' while Description passes no length.
        m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Name.ToString, False, GetType(String), 35, , , , , "Provides the Hunt Group Name for the selected Hunt Group."))
        m_DbFields.Add(New DBField(TableName, Fields.Hunt_Group_Type.ToString, False, GetType(String), 35, , , , , "Provides the group type for the selected Hunt Group."))
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a description for the selected Switch Hunt Group."))
        m_DbFields.Add(New DBField(TableName, Fields.Centrex_Group.ToString, False, GetType(String), 15, , , , , "Provides information regarding the CX Group."))
        m_DbFields.Add(New DBField(TableName, Fields.Ring_Type.ToString, False, GetType(String), 35, , , , , "Provides information regarding the Ring Type."))

        ' The version stamp comes from the derived class, so each concrete table builds it with
        ' its own TableName.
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
        ' Uniqueness covers the switch, pilot and name together. Two rows on the same switch named
        ' "Sales" are allowed only if their pilot member GUIDs differ.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.PilotMemberDirectoryLineGUID), Fn(Fields.Hunt_Group_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' SchemaDirectoryLine comes from the derived class and must be set before this runs. All
        ' three relations pass Rule.None for both delete and update.
        SchemaDirectoryLine.RelateToGUID(dsNew, TableName, Fn(Fields.PilotMemberDirectoryLineGUID), Rule.None, Rule.None)
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), Rule.None, Rule.None)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' Non-unique indexes cover lookups by site, by switch plus name, by switch plus pilot, and
        ' by pilot alone.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchSiteGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Hunt_Group_Name)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchGUID), Fn(Fields.PilotMemberDirectoryLineGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.PilotMemberDirectoryLineGUID)})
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

    Public MustOverride ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase

    Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' The caller names the child table and column, and this table's GUID column is the parent.
        ' SwitchHuntGroupMemberBase uses this to tie members to their group.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

End Class

End Namespace
