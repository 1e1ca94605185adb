' Describes ReportDetailTables, whose rows each carry their own GUID, a ReportDetailGUID tied to a
' ReportDetail row, and Table and DisplayName strings. The column list is built lazily and looked
' up by enum name through DBFieldItem and Fn. CreateTableConstraints adds the unique GUID
' constraint. CreateForeignKeyConstraints ties ReportDetailGUID to ReportDetail's GUID column, so
' both tables must be in the DataSet when the keys are built.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Public Class ReportDetailTables
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProp As New Meta.DBSchema.MetaSchemaProperties
        oProp.ActionClass.Add("Subscribers")
        Return oProp
    End Function

    Public Shared ReadOnly Property TblName As String
        Get
            Return "ReportDetailTables"
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Enum Fields
        GUID
        ReportDetailGUID
        ''' <summary>
        ''' Although the name is bracketed, Fields.Table.ToString still returns "Table", which
        ''' becomes the column key.
        ''' </summary>
        [Table]
        DisplayName
    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        ' Has the same Guid type as ReportDetail's key column, which is what the foreign key in
        ' CreateForeignKeyConstraints pairs it with.
        m_DbFields.Add(New DBField(TableName, Fields.ReportDetailGUID.ToString, True, GetType(Guid), , DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Table.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.DisplayName.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))

        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Builds the collection on first access only.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Uses ReportDetail's shared RelateToGUID with Rule.None for both deletes and updates, so
        ' under System.Data rules no cascade reaches these rows when a ReportDetail row changes.
        ReportDetail.RelateToGUID(dsNew, TableName, Fn(Fields.ReportDetailGUID), Data.Rule.None, Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' For example, Fn(Fields.Table, True) gives "ReportDetailTables." followed by that
            ' field's PermName.
            Dim strName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                strName = TableName & "." & strName
            End If
            Return strName
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return ""
        End Get
    End Property


End Class
End Namespace
