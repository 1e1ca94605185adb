' Describes a system table that links a profile, by its Guid, to a metadata entry named by
' category and key, with a FullControl flag that defaults to false. The table is tied to both the
' SystemMetadataMain and the users action classes. Definitions are built lazily behind DBFields.
' CreateTableConstraints constrains the profile and key, and no foreign keys or indexes are added.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Public Class SystemMetadataProfileAssoc
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Adds two action class names: NameOf gives "SystemMetadataMain", and
        ''' Actions.Users.ClassName supplies the other.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim objProperties As New Meta.DBSchema.MetaSchemaProperties
            With objProperties
                .IsSystemTable = True
                .ActionClass.Add(NameOf(SystemMetadataMain))
                .ActionClass.Add(Actions.Users.ClassName)
            End With
            Return objProperties
        End Function

        Public Enum Fields
            ProfileGuid
            MetadataCategory
            MetadataKey
            FullControl
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            ' Of the four columns, only FullControl is given a DbFieldDefault.
            m_DbFields.Add(New DBField(TableName, Fields.ProfileGuid.ToString, True, GetType(Guid), , , , , , "The Profile Guid associated to this metadata."))
            m_DbFields.Add(New DBField(TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , , "The category that this record provides metadata for."))
            m_DbFields.Add(New DBField(TableName, Fields.MetadataKey.ToString, True, GetType(String), 150, , , , , "The key used to look up this metadata."))
            m_DbFields.Add(New DBField(TableName, Fields.FullControl.ToString, True, GetType(Boolean), , DbFieldDefault.DefaultFalse, , , , "Determines if the profile has full access or read access to this metadata."))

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
            ' The column set covers ProfileGuid and MetadataKey only and leaves MetadataCategory
            ' out. So two rows for one profile with key "A" under categories 1 and 2 share the
            ' same values across the constrained columns.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.ProfileGuid), Fn(Fields.MetadataKey)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Indexes DBFields by the member's name. For example, Fields.FullControl finds
        ''' "FullControl".
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As SystemMetadataProfileAssoc.Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the bare name unless IncludeTableInName is True, in which case it returns
        ''' TableName &amp; "." &amp; name.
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
