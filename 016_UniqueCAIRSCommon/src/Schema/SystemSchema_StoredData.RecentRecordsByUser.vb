' Defines a per-user history table. Each row holds a record's title, URL and schema key plus the
' DateTime it was last used, under a GUID row key and the user's GUID. DBFields builds the six
' column definitions on first use and keeps them, and the indexer and Fn turn a Fields member into
' that column by name. CreateTableConstraints makes GUID unique and adds nothing else.
Imports Unique.Utilities

Namespace Schema
Public Class RecentRecordsByUser

    Partial Public Class RecentRecords
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , , , , , "The user."))
            ' Title, Url and SchemaKey pass no fifth argument, unlike the sized string columns in
            ' the other per-user definitions.
            m_DbFields.Add(New DBField(TableName, Fields.Title.ToString, False, GetType(String), , , , , , "The title of the recent record."))
            m_DbFields.Add(New DBField(TableName, Fields.Url.ToString, False, GetType(String), , , , , , "The url of the recent record."))
            m_DbFields.Add(New DBField(TableName, Fields.SchemaKey.ToString, False, GetType(String), , , , , , "The schemaKey of the recent record."))
            ' Last_Used is the only DateTime column in these definitions, and it passes no
            ' default.
            m_DbFields.Add(New DBField(TableName, Fields.Last_Used.ToString, False, GetType(DateTime), , , , , , "Last time the recent record was used."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The cache is filled on the first read, so GetFields runs once per instance.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' dsNew must already contain the table under TableName. Only GUID gets a unique
            ' constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim clsProps As New Unique.Meta.DBSchema.MetaSchemaProperties
            clsProps.ActionClass.Add("SystemMetadataMain")
            clsProps.ActionClass.Add("Users")

            Return clsProps
        End Function

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                ' For example, definition(Fields.Last_Used) finds the field added as "Last_Used".
                ' The underscore is part of the column name because the name comes straight from
                ' the enum member.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' With IncludeTableInName set to True, Fn(Fields.Url, True) returns TableName followed by
        ''' ".Url".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Stores recent records per user."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Six members, in the same order as the Add calls in GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            Title
            Url
            SchemaKey
            Last_Used
        End Enum
    End Class

End Class
End Namespace
