Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Partial Public Class SwitchSyncRequestAssoc
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ThisTable As New MetaSchemaProperties


        ' Listed under both the "SwitchSync" and "SwitchSyncRequest" action classes.
        ThisTable.ActionClass.Add("SwitchSync")
        ThisTable.ActionClass.Add("SwitchSyncRequest")

        Return ThisTable
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' Each row links one request to one data change. GUID is the row's own database-generated
        ' key.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), p_fieldDefaultValue:=DbFieldDefault.AutoNumber))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchSyncRequestGUID.ToString, True, GetType(Guid), p_fieldDescription:="Reference to the Switch Sync Request scheduled for this data change."))
        m_DbFields.Add(New DBField(TableName, Fields.SystemDataChangeGUID.ToString, True, GetType(Guid), p_fieldDescription:="Reference to a data change that this pending sync request relates to."))

        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If

            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.GUID))
        ' A request can be linked to a given data change only once. Adding the same pair twice
        ' violates this constraint.
        dsNew.Tables(TableName).CreateUNIQUEConstraint(Fn(Fields.SwitchSyncRequestGUID), Fn(Fields.SystemDataChangeGUID))
    End Sub

    'Add to CreateRelationships sub to create foreign key for each field that references another table.
    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints


        ' Cascade both ways: deleting either the request or the data change removes the link row,
        ' and a changed key flows into it.
        SwitchSyncRequest.RelateToGUID(dsNew,
                                      TableName,
                                       Fn(Fields.SwitchSyncRequestGUID),
                                      Data.Rule.Cascade, Data.Rule.Cascade)

        SystemDataChange.RelateToGUID(dsNew,
                                      TableName,
                                       Fn(Fields.SystemDataChangeGUID),
                                      Data.Rule.Cascade, Data.Rule.Cascade)

    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        ' This index on SystemDataChangeGUID supports finding the requests tied to one data
        ' change.
        dsNew.Tables(TableName).CreateIndexNonUnique(Fn(Fields.SystemDataChangeGUID))

    End Sub

    ''' <summary>
    '''     Retrieve the Permanent Field Name of the Given field based on the Field Property of this class.
    ''' </summary>
    ''' <param name="WhichField"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    '''     Provide the fully qualified permanent field name for the field specified.
    '''     Example: Accounts.Phone
    ''' </summary>
    ''' <param name="WhichField">The Field that you need</param>
    ''' <param name="IncludeTableInName">If true includes the table name in the result.</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
        Get
            Dim strResult As String

            ''Get the perm field name of the row in this table.
            strResult = WhichField.ToString

            ''If wanted, add the table name to the field name
            If IncludeTableInName = True Then
                ' Example: SystemDataChangeGUID with IncludeTableInName True gives TableName &
                ' ".SystemDataChangeGUID".
                strResult = TableName & "." & strResult
            End If

            Return strResult
        End Get
    End Property
    Public ReadOnly Property Description As String
        Get
            Return "Links sync requests to data changes."
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property
    Public Enum Fields
        GUID
        SwitchSyncRequestGUID
        SystemDataChangeGUID
    End Enum
End Class
End Namespace
