' Describes one table that stores, for each user, the menu key, report key, schema key, page and
' page size of the last report viewed. DBFields builds the column list on first read and keeps it.
' The indexer, Fn and CreateTableConstraints all find columns by the names of the Fields enum
' members, so those names must match the names given to each DBField. CreateTableConstraints
' expects a DataSet that already holds the table.
Imports Unique.Utilities

Namespace Schema
Public Class SchemaStoredData

    Partial Public Class LastReportByUser
        Implements IClsDatabaseSchema, IClsDataDefinition

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each call builds a new collection, stores it in m_DbFields and also returns it. Only the
        ''' DBFields getter calls it, and only while the cache is Nothing. Columns are added in a
        ''' fixed order, with GUID first.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Only GUID passes DbFieldDefault.NewGuid. No other column passes a default.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), , , , , , "The user."))
            ' The fifth argument is set only on string columns: 150 here and 255 for the two key
            ' columns below. The integer columns leave it empty.
            m_DbFields.Add(New DBField(TableName, Fields.MenuKey.ToString, False, GetType(String), 150, , , , , "Menu this report is related to."))
            m_DbFields.Add(New DBField(TableName, Fields.ReportKey.ToString, False, GetType(String), 255, , , , , "The report metadata key."))
            m_DbFields.Add(New DBField(TableName, Fields.SchemaKey.ToString, False, GetType(String), 255, , , , , "The report schema key."))
            m_DbFields.Add(New DBField(TableName, Fields.Page.ToString, False, GetType(Integer), , , , , , "The page."))
            m_DbFields.Add(New DBField(TableName, Fields.PageSize.ToString, False, GetType(Integer), , , , , , "The page size."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' dsNew must already contain a table named TableName, because the string indexer of
            ' DataSet.Tables returns Nothing for an unknown name. The column name is passed as
            ' plain "GUID", without the table prefix.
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
        ''' This is the default property, so definition(Fields.Page) returns the DBField named
        ''' "Page". It finds a field only while each enum name matches a name added in GetFields.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Fn(Fields.Page) returns "Page", and Fn(Fields.Page, True) returns TableName followed by
        ''' ".Page".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName = True Then Fn = TableName & "." & Fn
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Stores info about the last report a user viewed."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Each member's ToString is used as the column name, so renaming a member renames both the
        ''' column and every lookup that uses it.
        ''' </summary>
        Public Enum Fields
            GUID
            UserGUID
            MenuKey
            ReportKey
            SchemaKey
            Page
            PageSize
        End Enum
    End Class

End Class
End Namespace
