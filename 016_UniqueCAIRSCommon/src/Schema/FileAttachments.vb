' Defines the file attachment table for the schema framework: its columns, a unique constraint on
' GUID, a non-unique index on RelatedRecordGUID and one recorded schema change. The Fields enum
' supplies every column name. GetFields turns each member into a DBField, DBFields caches the
' result in m_DbFields, and Fn and the default indexer read columns back by those same enum names.
Imports Unique.Utilities.ADOMod
Imports Utility
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema
Partial Public Class FileAttachments
    Implements IClsChangedSchema, IClsDataDefinition, IClsDatabaseSchema

    Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaProps As New DBSchema.MetaSchemaProperties
        MetaProps.ActionClass.Add(TblName)
        Return MetaProps
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the collection and overwrites m_DbFields each time it runs, so DBFields is the
    ''' normal entry point. Column names come from the enum's ToString, which keeps them matching Fn
    ''' and the indexer.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        With Me
            .m_DbFields = New DBFieldCollection
            ' GUID is the only column here with a generated default (DbFieldDefault.NewGUID), and
            ' CreateTableConstraints makes it unique per row.
            .m_DbFields.Add(New DBField(.TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
            .m_DbFields.Add(New DBField(.TableName, Fields.RelatedRecordGUID.ToString, True, GetType(Guid)))
            .m_DbFields.Add(New DBField(.TableName, Fields.File_Name.ToString, True, GetType(String), 255))
            .m_DbFields.Add(New DBField(.TableName, Fields.Original_File_Size.ToString, True, GetType(Integer)))
            .m_DbFields.Add(New DBField(.TableName, Fields.Compressed_File_Size.ToString, True, GetType(Integer)))
            .m_DbFields.Add(New DBField(.TableName, Fields.FileBinary.ToString, False, GetType(System.Data.SqlTypes.SqlBinary)))
            .m_DbFields.Add(New DBField(.TableName, Fields.ExternalPath.ToString, False, GetType(System.String), 1024, , , , , "If this is an external attachment, this is the path to the attachment."))

            Return .m_DbFields
        End With
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The table is looked up by name, so dsNew must already contain a table called TableName.
    ''' </summary>
    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    ''' <summary>
    ''' Non-unique because several attachment rows can carry the same RelatedRecordGUID value.
    ''' </summary>
    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(Me.TableName), Fn(Fields.RelatedRecordGUID))
    End Sub

    ''' <summary>
    ''' Records that a NoteGUID column was deleted. That column is not part of Fields.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of ChangeSchemaItem)
        changes.Add(ChangeSchemaItem.DeletedField("NoteGUID", New Date(2021, 4, 7)))
        Return changes
    End Function


    Public Enum Fields
        GUID
        RelatedRecordGUID
        File_Name
        Original_File_Size
        Compressed_File_Size
        FileBinary
        ExternalPath
    End Enum

    ''' <summary>
    ''' Goes through DBFields, so the first access builds the cache. It works only while each enum
    ''' name matches a field added in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.File_Name) returns "File_Name", and with IncludeTableInName True it
    ''' returns TableName &amp; ".File_Name".
    ''' </summary>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Table to store all file attachments"
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
