' Describes a system table whose rows link a parent metadata entry to a child entry, each
' identified by a Byte category and a String key. DBFields builds the column definitions once per
' instance by calling GetFields. Callers then pass a DataSet holding the table to
' CreateTableConstraints, while the foreign key and index steps add nothing. Fn and the default
' DBFieldItem turn Fields members into column names, so each enum member is also the name of a
' column.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Public Class SystemMetadataAssociation
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Builds a fresh properties object on each call. NameOf yields the text
        ''' "SystemMetadataMain", and the build fails if that class is renamed away.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New Meta.DBSchema.MetaSchemaProperties
            With objProperties
                .IsSystemTable = True
                .ActionClass.Add(NameOf(SystemMetadataMain))
            End With
            Return objProperties
        End Function

        Public Enum Fields
            ParentCategory
            ParentKey
            ChildCategory
            ChildKey
            VersionStamp
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Replaces m_DbFields with a new collection and fills it, so calling it again discards any
        ''' collection already handed out. Each name comes from Fields.ToString, which is what lets
        ''' DBFieldItem find a column by its enum member.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.ParentCategory.ToString, True, GetType(Byte), , , , , , "The parent metadata category."))
            m_DbFields.Add(New DBField(TableName, Fields.ParentKey.ToString, True, GetType(String), 150, , , , , "The parent metadata key."))
            m_DbFields.Add(New DBField(TableName, Fields.ChildCategory.ToString, True, GetType(Byte), , , , , , "The child metadata category."))
            m_DbFields.Add(New DBField(TableName, Fields.ChildKey.ToString, True, GetType(String), 150, , , , , "The child metadata key."))
            ' Fields.VersionStamp resolves through DBFieldItem only if CreateField names its
            ' column "VersionStamp".
            m_DbFields.Add(Definition.General.VersionStamp.CreateField(TableName))

            Return m_DbFields
        End Function
        Private m_DbFields As Utilities.DBFieldCollection
        ''' <summary>
        ''' The collection is built lazily: the first read creates it, and later reads on the same
        ''' instance return that same object.
        ''' </summary>
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' The four column names are passed unqualified, so Fn(Fields.ParentKey) gives
            ' "ParentKey". DataTableCollection returns Nothing when dsNew has no table called
            ' TableName.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.ParentCategory), Fn(Fields.ParentKey), Fn(Fields.ChildCategory), Fn(Fields.ChildKey)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' For example, Fn(Fields.ChildKey) returns "ChildKey", and Fn(Fields.ChildKey, True)
        ''' returns TableName followed by ".ChildKey".
        ''' </summary>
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
                Return "Enter table description"
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
