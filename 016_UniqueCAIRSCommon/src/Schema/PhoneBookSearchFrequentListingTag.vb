' Defines a table of tags that mark phone book listings as frequently used, each with the Title
' shown in the frequent-number list. Every row points to one PhoneBookListing through
' PhoneBookListingGUID, and that foreign key cascades both updates and deletes, so removing a
' listing removes its tags. GetFields builds the field metadata once and DBFields caches it. Fn
' turns Fields members into column names for the constraint and index builders.
Imports Unique.Utilities

Namespace Schema
Partial Public Class PhoneBookSearchFrequentListingTag
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim returnMeta = New Meta.DBSchema.MetaSchemaProperties
        ' Grouped under the same Organization action class as OrgData and OrgLevel.
        returnMeta.ActionClass.Add("Organization")
        Return returnMeta
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "Public Overloads Function GetFields() As DBFieldCollection"
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.NewGuid))
        ' The listing link carries no relationship object, so its tie to PhoneBookListing comes
        ' from the foreign key added in CreateForeignKeyConstraints. Title is limited to 100
        ' characters.
        m_DbFields.Add(New DBField(TableName, Fields.PhoneBookListingGUID.ToString, True, GetType(Guid), Nothing, DbFieldDefault.Null, Nothing, Nothing, Nothing, "Relates to the phone book listing that this frequently lookup represents."))
        m_DbFields.Add(New DBField(TableName, Fields.Title.ToString, True, GetType(String), 100, DbFieldDefault.Null, Nothing, Nothing, Nothing, "The name that displays in the frequently used number list."))
        Return m_DbFields
    End Function
#End Region

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read calls GetFields, which also assigns m_DbFields; later reads return
            ' the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#Region "Public Overridable Sub CreateTableConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique. PhoneBookListingGUID gets a plain index, so one listing may carry
        ' several tags.
        CreateUniqueConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub
#End Region

#Region "Public Overridable Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet)"
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so deleting or re-keying a listing deletes or updates its tag
        ' rows as well.
        PhoneBookListing.RelateToGUID(dsNew, TableName, Fn(Fields.PhoneBookListingGUID), Rule.Cascade, Rule.Cascade)
    End Sub
#End Region

#Region "Public Overridable Sub CreateIndexes(ByVal dsNew As DataSet)"
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.PhoneBookListingGUID))
        ' The Title index supports lookups and ordering by the name shown in the frequent list.
        CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.Title))
    End Sub
#End Region

#Region "Public Overridable ReadOnly Property DBFieldItem(ByVal WhichField As Enum) As DBField"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property
#End Region

#Region "Public Overridable ReadOnly Property Fn(ByVal WhichField As Enum) As String"
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = WhichField.ToString
            ' Returns the bare enum text, or TableName & "." & text when IncludeTableInName is
            ' True, e.g. TableName & ".Title". No field lookup happens.
            If IncludeTableInName Then Return TableName & "." & s Else Return s
        End Get
    End Property
#End Region

#Region "Public Shared ReadOnly Property Description() As String Implements IClsDataDefinition.Description"
    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property
#End Region

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public Enum Fields
        GUID
        PhoneBookListingGUID
        Title
    End Enum
End Class
End Namespace
