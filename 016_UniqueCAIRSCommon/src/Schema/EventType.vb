' Describes the schema of a table with three columns, GUID, Name and IsSystemType, whose names
' come from the Fields enum. The column set is built lazily on first access to DBFields, and the
' indexer and Fn rely on those enum-derived names. Table constraints add a unique constraint on
' GUID, while foreign keys and indexes add nothing. Shared helpers let other tables point a
' foreign key at this table's GUID or describe a relationship to it.
Imports Unique.Utilities

Namespace Schema
Partial Public Class EventType
    Implements IClsDatabaseSchema

    Implements Unique.Utilities.IClsDataDefinition
    Implements Schema.IClsChangedSchema

    ''' <summary>
    ''' Returns an empty list, so no schema changes are reported for this table.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim chgList As New List(Of Utility.ChangeSchemaItem)
        'Add to your list here 
        Return chgList
    End Function

    ''This property will get the table name
    Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property


    ''' <summary>
    ''' Replaces m_DbFields with a new collection on every call, so DBFields calls it only when the
    ''' field is still Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, True, GetType(String), 250, DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.IsSystemType.ToString, True, GetType(Boolean), , DbFieldDefault.Empty, , , , ""))


        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The collection is built once on first access, and later calls return that same
            ' instance.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew must already contain a table named TableName, because the table is looked up by
        ' that name.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        'nothing to do

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'nothing to do
    End Sub
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim mp As New Meta.DBSchema.MetaSchemaProperties
        mp.ActionClass.Add("Note")
        Return mp
    End Function

    ''' <summary>
    ''' The lookup works only because GetFields named each column with the same enum ToString text.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim tf As String
            tf = WhichField.ToString
            ' For example, Fn(Fields.Name, True) gives TableName followed by ".Name", while the
            ' default gives just "Name".
            If IncludeTableInName Then
                tf = TableName & "." & tf
            End If
            Return tf
        End Get
    End Property


    Public ReadOnly Property Description() As String
        Get
            Return "Notification Types."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' A temporary instance supplies the table name and GUID column, so the foreign key runs
        ' from p_TableToRelate.p_GUIDFieldToRelate to this table's GUID.
        Dim tbl As EventType = New EventType
        CreateForeignKey(p_dsNew, p_TableToRelate, tbl.TableName, p_GUIDFieldToRelate, tbl.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Public Shared Function GUIDRelationship(Optional ByVal customCaption As String = Nothing) As DBField.SchemaRelationship
        Dim tbl As New Schema.EventType
        Dim fldList As String() = {EventType.Fields.Name.ToString}

        ' Keys the relationship on GUID and passes Name in the field list, and a Nothing caption
        ' leaves CustomTranslatedFieldName as Nothing.
        GUIDRelationship = New DBField.SchemaRelationship(tbl, Schema.EventType.Fields.GUID.ToString, fldList)
        GUIDRelationship.CustomTranslatedFieldName = customCaption
    End Function


    ''' <summary>
    ''' Member names are used directly as column names, so renaming a member renames its column
    ''' everywhere ToString is used.
    ''' </summary>
    Public Enum Fields
        GUID
        Name
        IsSystemType
    End Enum
End Class
End Namespace
