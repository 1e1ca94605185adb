' Describes a hidden system table of saved metadata configurations. Each row is a GUID-identified
' entry with its change time and Byte category, a required standard JSON text and caption, and an
' optional description and custom JSON text. Definitions come lazily through DBFields.
' CreateTableConstraints constrains the GUID, and CreateIndexes adds a non-unique index on the
' category alone, since this table has no key column. Fields members are the column names, read
' through Fn and DBFieldItem.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Public Class SystemMetadataLibrary
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New Meta.DBSchema.MetaSchemaProperties
            With objProperties
                .IsSystemTable = True
                .ActionClass.Add(NameOf(SystemMetadataMain))
            End With
            Return objProperties
        End Function

        Public Enum Fields
            [GUID]
            ChangeDateTime
            MetadataCategory
            JSONStandard
            Caption
            ''' <summary>
            ''' This is the column named Description and is unrelated to the Description property,
            ''' which returns fixed text about the table. Inside the class the member must be
            ''' written as Fields.Description so it is not read as the property.
            ''' </summary>
            Description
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
            m_DbFields.Add(New DBField(TableName, Fields.ChangeDateTime.ToString, True, GetType(DateTime), 0, DbFieldDefault.DefaultNow, , , , "The date and time that this configuration data was changed."))
            ' The dropdown uses the same SystemMetadataCategory enum as SystemMetadataHistory, so
            ' category values line up between the two tables.
            m_DbFields.Add(New DBField(TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), 0, , , , , "The category that this record provides metadata for. Also part of the lookup.", , New DBField.EnumDropdownManagerClass(Of Meta.Def.SystemMetadataCategory)))
            m_DbFields.Add(New DBField(TableName, Fields.JSONStandard.ToString, True, GetType(String), , , , , , "A serialized JSON object that provides standard configuration information about this configuration."))
            m_DbFields.Add(New DBField(TableName, Fields.Caption.ToString, True, GetType(String), , , , , , "The name of the metadata configuration."))
            ' Description and JSONCustom pass False as the third argument; they are the only
            ' columns here that do.
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "The description of the metadata configuration"))
            m_DbFields.Add(New DBField(TableName, Fields.JSONCustom.ToString, False, GetType(String), , , , , , "A serialized JSON object that provides customization information about this configuration."))

            Return m_DbFields
        End Function
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the collection, and later reads return the same object.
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
            ' The index is non-unique, so many configurations may share a category. For example,
            ' two library rows can both hold the same category value.
            CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.MetadataCategory)})
        End Sub
        Default Public ReadOnly Property DBFieldItem(WhichField As SystemMetadataLibrary.Fields) As Utilities.DBField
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

        ''' <summary>
        ''' Text describing the table itself, not any column.
        ''' </summary>
        Public ReadOnly Property Description As String
            Get
                Return "Provides a libary to mangage metadata configurations."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return False
            End Get
        End Property
    End Class

End Namespace
