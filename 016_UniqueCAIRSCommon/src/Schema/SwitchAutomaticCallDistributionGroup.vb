' Describes a table of call-distribution groups that belong to a switch. The abstract base builds
' the column list, unique constraints, foreign keys and indexes against a DataSet. The derived
' class supplies the table name, the description, the version-stamp column and a related
' directory-line schema. The column list is built on the first read of DBFields and then cached,
' and every constraint and index method gets its column names through Fn, which finds fields in
' that list by enum name. The constraint and index methods index dsNew.Tables(TableName), so the
' table must already be in the DataSet when they run.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Utilities.Attributes.Schema

Namespace Schema
    Partial Public MustInherit Class SwitchAutomaticCallDistributionGroupBase
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsBetaSchema

#Region "Meta"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on each call, tagged with the single action class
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
        ''' Fills m_DbFields and returns it, and the DBFields getter is its only caller. Each name
        ''' is the ToString of a Fields member, which is how DBFieldItem finds it again, so renaming
        ''' an enum member also renames the field key.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))

            m_DbFields.Add(New DBField(TableName, Fields.SwitchSiteGUID.ToString, False, GetType(Guid), , DbFieldDefault.SystemGeneratedNull, , , , "The site for the related switch."))
            Dim fld As DBField
            ' Only SwitchGUID gets the Switch.SwitchGUIDRelationship argument, and SwitchSiteGUID
            ' above is added with no relationship.
            fld = New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), , DbFieldDefault.SystemGeneratedNull, Switch.SwitchGUIDRelationship, , , "Identifies the Switch.")
            m_DbFields.Add(fld)
            m_DbFields.Add(New DBField(TableName, Fields.Automatic_Call_Distribution_Group_Name.ToString, False, GetType(String), 35, DbFieldDefault.SystemGeneratedNull, , , , "Provides the Hunt Group Name for the selected Hunt Group."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , DbFieldDefault.SystemGeneratedNull, , , , "Provides a description for the selected Switch Hunt Group."))

            ' The version-stamp field comes from the derived class and has no Fields member, so
            ' DBFieldItem and Fn cannot reach it.
            m_DbFields.Add(CreateVersionStampField)

            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the list on the first read, and later reads return the same collection.
                ' GetFields calls the overridable TableName, so the derived class must be able to
                ' answer TableName by that first read.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is unique on its own. The pair SwitchGUID plus group name is also unique, so a
            ' name may repeat across switches but only once per switch.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
            CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SwitchGUID), Fn(Fields.Automatic_Call_Distribution_Group_Name))

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both relations pass Rule.None for delete and update, so ADO.NET takes no cascading
            ' action on these rows when a related row changes or is removed.
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SwitchSiteGUID), System.Data.Rule.None, System.Data.Rule.None)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes on the two reference columns that the foreign keys above use.
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchSiteGUID))
            CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.SwitchGUID))

        End Sub

        ''' <summary>
        ''' Looks the field up by the enum member's name, so a Fields value with no matching entry
        ''' in GetFields cannot be resolved.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim fieldName As String
                ' If PermName is SwitchGUID and TableName is T, then Fn(Fields.SwitchGUID, True)
                ' gives "T.SwitchGUID". Without the flag it gives just "SwitchGUID".
                fieldName = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    fieldName = TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
        ''' <summary>
        ''' Lets another schema point one of its columns at this table's GUID. It passes the other
        ''' table and its column, this table and its GUID column, and the caller's delete and update
        ''' rules.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        Public Enum Fields
            GUID
            SwitchSiteGUID
            SwitchGUID
            Automatic_Call_Distribution_Group_Name
            Description
        End Enum
        Public MustOverride ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
        Public MustOverride ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description() As String
        Protected MustOverride Function CreateVersionStampField() As DBField
    End Class

    Public Class SwitchAutomaticCallDistributionGroupProposed
        Inherits SwitchAutomaticCallDistributionGroupBase
        Private m_schLine As SetDirectoryLineBase
        ''' <summary>
        ''' The base constructor runs first, then the directory-line schema is created, so
        ''' SchemaDirectoryLine is set once construction ends.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            InitializeRelatedSchema()
        End Sub

        Private Sub InitializeRelatedSchema()
            m_schLine = New SetDirectoryLineProposed()
        End Sub

        Public Overrides ReadOnly Property SchemaDirectoryLine() As SetDirectoryLineBase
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
                Return "Switch Automatic Call Distribution Groups.  Includes all set device data including any changes that have not been sent to and updated in any switch.  If a record has been deleted from cairs.net, but not from the switch, then that record will not exist in this table."
            End Get
        End Property

        ''' <summary>
        ''' Takes the version-stamp column from the shared VersionStamp definition, keyed by this
        ''' table's name.
        ''' </summary>
        Protected Overrides Function CreateVersionStampField() As DBField
            Return Definition.General.VersionStamp.CreateField(TableName)
        End Function

    End Class
End Namespace
