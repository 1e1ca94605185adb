' Describes the table behind the Query Builder's recent and saved searches: one row per search,
' with its owner, action key, criteria and last use. The Fields enum names the seven columns, and
' GetFields turns them into a DBFieldCollection that DBFields builds once and caches. The default
' property and Fn read columns back from that cache. CreateTableConstraints and CreateIndexes use
' Fn to apply a unique GUID constraint and three non-unique indexes to a data set, and SQLJoin
' builds qualified comparison text for queries.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta.DBSchema

Namespace Schema
Public Class QueryBuilderSearch
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    ''' <summary>
    ''' Registers GlobalSearch as the action class, where the other schema classes here register
    ''' SystemMetadataMain.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
	Dim SchemaInfo As New MetaSchemaProperties
	SchemaInfo.ActionClass.Add("GlobalSearch")
        Return SchemaInfo
    End Function

#Region "Table"

    ''' <summary>
    ''' This is a Shared property rather than a constant, so TableName and callers without an
    ''' instance read the same name.
    ''' </summary>
    Public Shared ReadOnly Property TblName As String
        Get
            Return "QueryBuilderSearch"
        End Get
    End Property

    Public Enum Fields
        <DBFieldDefinition("", True, UniqueKey:=True)> GUID
        <DBFieldDefinition("", FieldMaxSize:=100, DefaultValue:=DbFieldDefault.None, Description:="Identifies which data in the system that the search is related to.")> ActionKey
        <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The user that created this search.")> UserGUID
        <DBFieldDefinition("", FieldMaxSize:=50, DefaultValue:=DbFieldDefault.None, Description:="The name of the search.")> Search_Name
        <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The search criteria for the search.")> SearchText
        <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="The last date and time that this search was used.")> Last_Used_Date
        <DBFieldDefinition("", DefaultValue:=DbFieldDefault.None, Description:="Whether or not the user wants this data to remain in the database permanently.")> Is_Saved
    End Enum
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Called only from DBFields when the cache is empty. GUID alone carries no description, and
    ''' Search_Name is the only field passed False as the third argument.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.ActionKey.ToString, True, GetType(String), 100, DbFieldDefault.None, p_fieldDescription:="Identifies which data in the system that the search is related to."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.UserGUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The user that created this search."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Search_Name.ToString, False, GetType(String), 50, DbFieldDefault.None, p_fieldDescription:="The name of the search."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.SearchText.ToString, True, GetType(String), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The search criteria for the search."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Last_Used_Date.ToString, True, GetType(Date), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="The last date and time that this search was used."))
        m_DbFields.Add(New Utilities.DBField(TableName, Fields.Is_Saved.ToString, True, GetType(Boolean), p_fieldDefaultValue:=DbFieldDefault.None, p_fieldDescription:="Whether or not the user wants this data to remain in the database permanently."))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' These are two plain indexes: one keyed on ActionKey then Last_Used_Date, and one on
        ' UserGUID alone.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.ActionKey), Fn(Fields.Last_Used_Date))
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), Fn(Fields.UserGUID))

        ' The third index is keyed on ActionKey, UserGUID and Last_Used_Date and carries the other
        ' four columns as included fields. Together, the key and included columns cover all seven
        ' fields of the table.
        Dim args As New Unique.Utilities.ADOMod.BuildIndexArgs
        args.Table = dsNew.Tables(TableName)
        args.SetFieldsToIndex(Fn(QueryBuilderSearch.Fields.ActionKey), Fn(QueryBuilderSearch.Fields.UserGUID), Fn(QueryBuilderSearch.Fields.Last_Used_Date))
        args.SetAdditionalIncludeFieldsInIndex(Fn(QueryBuilderSearch.Fields.GUID), Fn(QueryBuilderSearch.Fields.Search_Name), Fn(QueryBuilderSearch.Fields.SearchText), Fn(QueryBuilderSearch.Fields.Is_Saved))
        ADOMod.CreateIndexNonUnique(args)


    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Unlike the enum-text version in the other schema classes, the name comes from the DBField's
    ''' PermName. It is reached through the default property and DBFields, so the first call also
    ''' builds the field cache.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As QueryBuilderSearch.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ret As String = Me(WhichField).PermName
            If IncludeTableInName Then ret = TableName & "." & ret
            Return ret
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As QueryBuilderSearch.Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            'This schema should not show up in the system database selector, it is for internal use only
            Return False
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
Return "Manages recent searches and saved searches for the Query Builder throughout the system."
        End Get
    End Property
End Class
End Namespace
