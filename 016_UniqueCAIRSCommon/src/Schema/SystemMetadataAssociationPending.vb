' Describes a system table with the same parent and child category and key columns as
' SystemMetadataAssociation, but with no VersionStamp column. DBFields builds the column
' definitions once per instance through GetFields. CreateTableConstraints applies one constraint
' over all four columns, and the foreign key and index steps do nothing. Fields members serve as
' the column names, read through Fn and the default DBFieldItem.
Imports Unique.Utilities
Imports Unique.Meta

Namespace Schema

    Public Class SystemMetadataAssociationPending
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a new object on each call, flagged as a system table and tied by name to the
        ''' SystemMetadataMain action class.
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
        End Enum

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' The types and the 150 argument match the first four columns of
        ''' SystemMetadataAssociation. Changing one table without the other makes their rows differ
        ''' in shape.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.ParentCategory.ToString, True, GetType(Byte), , , , , , "The parent metadata category."))
            m_DbFields.Add(New DBField(TableName, Fields.ParentKey.ToString, True, GetType(String), 150, , , , , "The parent metadata key."))
            m_DbFields.Add(New DBField(TableName, Fields.ChildCategory.ToString, True, GetType(Byte), , , , , , "The child metadata category."))
            m_DbFields.Add(New DBField(TableName, Fields.ChildKey.ToString, True, GetType(String), 150, , , , , "The child metadata key."))

            Return m_DbFields
        End Function
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Only the first read calls GetFields; later reads reuse the cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Passes the same four column names, in the same order, that SystemMetadataAssociation
            ' passes to CreateUNIQUEConstraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.ParentCategory), Fn(Fields.ParentKey), Fn(Fields.ChildCategory), Fn(Fields.ChildKey)})
        End Sub
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub
        ''' <summary>
        ''' Looks the field up by the member's name. For example, Fields.ParentKey finds the
        ''' "ParentKey" field added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(WhichField As SystemMetadataAssociationPending.Fields) As Utilities.DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' With IncludeTableInName True, the name is prefixed by TableName and a dot. Otherwise the
        ''' bare member name is returned.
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
                Return "Pending table to hold future SystemMetaDataAssociation data."
            End Get
        End Property
        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace
