' Describes a hidden system table that keeps one row per recorded change to a metadata entry. Each
' row is identified by a GUID and stamped with the change time. It stores the category, the key,
' the standard JSON text and optional custom JSON text. CreateTableConstraints constrains the GUID
' alone, and CreateIndexes adds a non-unique index over category and key, so many rows may share
' one entry. Two Friend Shared helpers let other schema classes point a GUID column at this table.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Public Class SystemMetadataHistory
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New Meta.DBSchema.MetaSchemaProperties
            With objProperties
                .IsSystemTable = True
                ' A literal string here gives the same value as NameOf(SystemMetadataMain) in the
                ' sibling tables, but a rename of that class would not be caught at build time.
                .ActionClass.Add("SystemMetadataMain")
            End With
            Return objProperties
        End Function

        Public Enum Fields
            [GUID]
            ChangeDateTime
            MetadataCategory
            MetadataKey
            JSONStandard
            JSONCustom
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGUID))
            m_DbFields.Add(New DBField(TableName, Fields.ChangeDateTime.ToString, True, GetType(DateTime), , DbFieldDefault.DefaultNow, , , , "The date and time that this configuration data was changed."))
            ' Pairs the Byte column with an EnumDropdownManagerClass over
            ' Unique.Meta.Def.SystemMetadataCategory, tying its values to that enum's members.
            m_DbFields.Add(New DBField(TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , , "The category that this record provides metadata for. Also part of the lookup.", , New DBField.EnumDropdownManagerClass(Of Unique.Meta.Def.SystemMetadataCategory)))
            m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), 150, , , , , "The key used to look up this metadata."))
            m_DbFields.Add(New DBField(TableName, Fields.JSONStandard.ToString, True, GetType(String), , , , , , "A serialized JSON object that provides standard configuration information about this configuration."))
            ' JSONCustom is the only column here passed False as the third argument; every other
            ' column passes True.
            m_DbFields.Add(New DBField(TableName, Fields.JSONCustom.ToString, False, GetType(String), , , , , , "A serialized JSON object that provides customization information about this configuration."))

            Return m_DbFields
        End Function
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique because history repeats a category and key pair once per
            ' change. For example, three edits to one key leave three rows with that pair.
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.MetadataCategory), Fn(Fields.MetadataKey)})
        End Sub
        Default Public ReadOnly Property DBFieldItem(WhichField As SystemMetadataHistory.Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim strName As String
                strName = WhichField.ToString
                If IncludeTableInName = True Then
                    strName = TableName & "." & strName
                End If
                Return strName
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "Every time configuration metadata is changed, the new record is recorded in this history table. This ensures that an accidental overwrite of configuration data can be corrected with an undo."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
        ''' <summary>
        ''' Builds a throwaway instance only to read TableName and the GUID column name. It then
        ''' hands CreateForeignKey the caller's table and column, this table and "GUID", and the
        ''' caller's delete and update rules.
        ''' </summary>
        Friend Shared Sub RelateToMetaHistoryGUID(p_dsNew As DataSet, p_TableToRelate As String, p_GUIDFieldToRelate As String, DeleteRule As Rule, UpdateRule As Rule)
            Dim objMetaHistory As New SystemMetadataHistory

            CreateForeignKey(p_dsNew, p_TableToRelate, objMetaHistory.TableName, p_GUIDFieldToRelate, objMetaHistory.Fn(SystemMetadataHistory.Fields.GUID, False), DeleteRule, "", UpdateRule)
        End Sub
        ''' <summary>
        ''' Builds a SchemaRelationship on a new instance over the GUID column, passing MetadataKey
        ''' as the one extra column name.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objMetaHistory As New SystemMetadataHistory

            Return New DBField.SchemaRelationship(objMetaHistory, Fields.GUID.ToString, New String() {Fields.MetadataKey.ToString})
        End Function
    End Class

End Namespace
