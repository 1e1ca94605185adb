' Describes a table that keeps the theme each user has chosen, in three columns: a GUID row key,
' the user's GUID and an Appearance string. The nested LastReportByUser sits inside
' AppearanceByUser, so it is a separate type from any other class with that name. DBFields creates
' the fields lazily, the default property and Fn look them up by enum name, and the only
' constraint added is uniqueness on GUID.
Imports Unique.Utilities

Namespace Schema
Public Class AppearanceByUser

    Partial Public Class LastReportByUser
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Assigns m_DbFields directly as well as returning it. It runs only when the cache is
        ''' Nothing, so later reads of DBFields return the same collection instance.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , , , , , "The user."))
            ' Appearance is the only column besides the two GUIDs, and its 150 is the only size
            ' argument in this definition.
            m_DbFields.Add(New DBField(TableName, Fields.Appearance.ToString, False, GetType(String), 150, , , , , "The theme."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Requires dsNew to hold the table named TableName. Only GUID is made unique, so this
            ' definition allows several rows to share one UserGUID.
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

        ''' <summary>
        ''' Resolves through DBFields, so the first indexer use also runs GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.Appearance, True) gives TableName followed by ".Appearance". Without the flag
        ''' it gives just "Appearance".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Stores info about the theme that the user has chosen."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Member order matches the Add order in GetFields, and the member names double as column
        ''' names.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            Appearance
        End Enum
    End Class

End Class
End Namespace
