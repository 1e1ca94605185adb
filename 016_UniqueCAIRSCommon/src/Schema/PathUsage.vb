' Defines a lookup table of path-usage values, where each row holds a generated GUID and a
' Path_Usage string of size 20. Path_Usage is kept unique. The table adds no foreign keys of its
' own. Instead, its Friend Shared members let other schema classes point a field at
' PathUsage.GUID, either as a DataSet foreign key through RelateToGUID or as a SchemaRelationship
' through GUIDRelationship.
Imports Unique.Utilities

Namespace Schema

    Public Class PathUsage
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region " Member Variables "
        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "PathUsage"
#End Region

#Region " Enum of Fields "
        Public Enum Fields
            GUID
            Path_Usage
        End Enum
#End Region

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objMetaProperties As New Unique.Meta.DBSchema.MetaSchemaProperties()
            objMetaProperties.ActionClass.Add("ConnectionGroup")
            GetMetaProperties = objMetaProperties
        End Function

#Region " Accessor Properties "

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

#End Region

#Region " Schema "
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.AutoGUID))
            ' With the unique constraint on Path_Usage set below, each usage text can occupy only
            ' one row of the table.
            m_DbFields.Add(New DBField(TableName, Fields.Path_Usage.ToString, True, GetType(String), 20, DbFieldDefault.ParentTblFirstRec, , , , "Identifies how a path is used in connectivity."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built on the first read and the same instance is reused after
                ' that.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The PathUsage table must already be present in dsNew, because both constraints look
            ' it up by TblName.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {fn(Fields.Path_Usage)})
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
#End Region

#Region " Public Properties "
        Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property [fn](ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' The qualified form is "PathUsage." plus the field's PermName; the unqualified
                ' form is the PermName alone.
                fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then fn = Me.TableName & "." & fn
            End Get
        End Property

        ''' <summary>
        ''' Joins with Operator; Value is appended unchanged.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' The caller supplies any spacing through Operator, as in " = ".
            Return fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Provides the values that show how a path is used in connectivity."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                ' True here, whereas ConnectionGroupSiteAssoc returns False.
                Return True
            End Get
        End Property

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' A new PathUsage is created only to carry the schema. GUID becomes the key field and
            ' Path_Usage is the sole entry in the field array.
            Dim schemaDefinition As New PathUsage()
            Return New DBField.SchemaRelationship(schemaDefinition, Fields.GUID.ToString, {Fields.Path_Usage.ToString})
        End Function

        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            ' Called for the child side: p_FieldToRelate in p_TableToRelate is linked to
            ' PathUsage's GUID column. The caller chooses the delete and update rules, and an
            ' empty string fills the remaining argument.
            Dim objPathUsage As New PathUsage()
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objPathUsage.TableName, p_FieldToRelate, objPathUsage.fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub
#End Region

    End Class

End Namespace
