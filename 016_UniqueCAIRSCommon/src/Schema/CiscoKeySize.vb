' Defines the schema of a key-size table whose rows belong to a switch: a GUID key, the owning
' SwitchGUID and a Key_Size string. DBFields builds the column list once through GetFields, and Fn
' and the default indexer turn a Fields member into a column name or its DBField. The constraint
' methods add keys to a DataSet that must already hold this table. The shared RelateToGUID and
' GUIDRelationship let other tables refer to this one by GUID.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class CiscoKeySize
    Implements IClsChangedSchema
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Builds a new list on each call. The list holds one change entry that pairs "Size" with the
    ''' current Key_Size column name.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim Retval As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
        Retval.Add(New Utility.ChangeSchemaItem("Size", Fields.Key_Size.ToString(), #5/28/2020#))
        Return Retval
    End Function

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim Retval As New Unique.Meta.DBSchema.MetaSchemaProperties
        Retval.ActionClass.Add("SetManagement")
        Return Retval
    End Function

    ''' <summary>
    ''' Column names are the ToString text of the Fields members, so renaming an enum member renames
    ''' the column. The new collection is stored in m_DbFields as well as returned.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(Me.TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None, "Relates to the switch that this relates to."))
        m_DbFields.Add(New DBField(Me.TableName, Fields.Key_Size.ToString, True, GetType(String), 64, DbFieldDefault.DefaultValue, Nothing, Nothing, DBField.SqlAggregateType.None, "Name for Standard Sets"))
        Return m_DbFields
    End Function

#Region "Constructors, Relationships and Constraints"

    ''' <summary>
    ''' Relates by this table's GUID and shows Key_Size. In VB comparisons a Nothing string equals
    ''' String.Empty, so leaving out the argument keeps CustomTranslatedFieldName unset.
    ''' </summary>
    Friend Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
        Dim clsMyData As New CiscoKeySize
        Dim myNewRel = New DBField.SchemaRelationship(clsMyData, Fields.GUID.ToString, New String() {Fields.Key_Size.ToString})

        If p_customFieldName <> String.Empty Then
            myNewRel.CustomTranslatedFieldName = p_customFieldName
        End If

        Return myNewRel
    End Function

    ''' <summary>
    ''' Keys column p_GUIDFieldToRelate of p_TableToRelate to this table's GUID column, passing the
    ''' caller's delete and update rules through. A new instance exists only to supply the table and
    ''' column names, and both tables must already be in p_dsNew.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim clsMyData As New CiscoKeySize
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, clsMyData.TableName, p_GUIDFieldToRelate, clsMyData.Fn(CiscoKeySize.Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        ' This key is composite, so a switch holds a given Key_Size at most once, though different
        ' switches may repeat the same value.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.SwitchGUID), Me.Fn(Fields.Key_Size)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

    ''' <summary>
    ''' GetFields adds every Fields member, so each lookup resolves. The first call triggers the
    ''' lazy build.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As CiscoKeySize.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

#End Region
    Public Enum Fields
        GUID
        SwitchGUID
        Key_Size
    End Enum

    Private m_DbFields As DBFieldCollection

    Public ReadOnly Property Description() As String
        Get
            Description = "Key Size used for the Cisco."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

    ''' <summary>
    ''' Fn(Fields.Key_Size) gives "Key_Size". With IncludeTableInName True it gives the table name,
    ''' a dot, then "Key_Size".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim sFieldName As String

            sFieldName = WhichField.ToString
            If IncludeTableInName Then
                Return Me.TableName & "." & sFieldName
            End If

            Return sFieldName
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property
End Class
End Namespace
