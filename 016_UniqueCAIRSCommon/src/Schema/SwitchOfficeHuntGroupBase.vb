' Describes an office hunt group table that belongs to a switch and its site, and is identified by
' a name that is unique per switch. Derived classes supply the table name, description, version
' stamp field and a directory line schema. The field list is built on the first read of DBFields
' and then reused by Fn, the indexer and SQLJoin. Foreign keys point only at the site and switch
' tables. RelateToGUID lets other tables point at this table's GUID.
Imports Unique.Utilities

Namespace Schema

Partial Public MustInherit Class SwitchOfficeHuntGroupBase
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsBetaSchema

    ''' <summary>
    ''' Enum names are the keys under which GetFields registers each DBField, so a new member needs
    ''' a matching field.
    ''' </summary>
    Public Enum Fields
        GUID
        SwitchSiteGUID
        SwitchGUID

        Office_Hunt_Group_Name
        Description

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

        ' GUID defaults to a new GUID and is the parent column for RelateToGUID.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString, False, GetType(Guid), , , , , , "The site for the related switch."))
        ' Only SwitchGUID carries the Switch relationship argument, along with the True flag that
        ' GUID also passes.
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , , Switch.SwitchGUIDRelationship(), , , "Identifies the Switch."))
        ' The office hunt group name is capped at 35 characters, while Description passes no
        ' length.
        m_DbFields.Add(New DBField(TableName, Fields.Office_Hunt_Group_Name.ToString, False, GetType(String), 35, , , , , "Provides the Hunt Group Name for the selected Hunt Group."))
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides a description for the selected Switch Hunt Group."))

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
        ' A name is unique per switch: "Front Desk" may exist on two switches but only once on
        ' each.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Office_Hunt_Group_Name)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both relations pass Rule.None for delete and update, and no directory line foreign key
        ' is created here.
        Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), Rule.None, Rule.None)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ' One index by site and one by switch, matching the two foreign key columns.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchSiteGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), {Fn(Fields.SwitchGUID)})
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

    ''' <summary>
    ''' Derived classes supply this, but the foreign keys built in this class reference only site
    ''' and switch.
    ''' </summary>
    Public MustOverride ReadOnly Property SchemaDirectoryLine As SetDirectoryLineBase

    Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        ' The caller's table and column become the child, and this table's GUID column is the
        ' parent.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

End Class

End Namespace
