' Declares the ReportDetail table: a GUID key and four string columns named ReportName, SqlBody,
' SqlSelect and ColumnDefs. Its field collection is created on the first DBFields read and reused
' by DBFieldItem and Fn to turn a Fields member into a stored column name. CreateTableConstraints
' adds a unique constraint on GUID. The shared RelateToGUID lets other tables, such as
' ReportDetailTables, tie one of their columns to that GUID. No foreign keys leave this table and
' no indexes are created.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Public Class ReportDetail
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProp As New Meta.DBSchema.MetaSchemaProperties
        oProp.ActionClass.Add("Subscribers")
        Return oProp
    End Function

    Public Shared ReadOnly Property TblName As String
        Get
            Return "ReportDetail"
        End Get
    End Property

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Enum Fields
        GUID
        ReportName
        SqlBody
        SqlSelect
        ColumnDefs

    End Enum

    ''' <summary>
    ''' The four string columns are added with identical arguments apart from their names; only GUID
    ''' uses DbFieldDefault.NewGUID.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.ReportName.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SqlBody.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.SqlSelect.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.ColumnDefs.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))

        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The first read builds and caches the collection; later reads reuse it.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property


    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' dsNew must already contain a table named ReportDetail, because the DataSet's name lookup
        ' returns Nothing for an unknown table.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' Called from other schema classes' CreateForeignKeyConstraints; ReportDetailTables passes
        ' its ReportDetailGUID column with Rule.None for both rules.
        Dim oRep As New ReportDetail
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oRep.TableName, p_GUIDFieldToRelate, oRep.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The key is the enum name; for example, Fields.SqlBody looks up "SqlBody".
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' With IncludeTableInName True, Fields.ReportName yields "ReportDetail." plus that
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
            Return "Contains Meta Data for Customizable Views in Subscriber Portal"
        End Get
    End Property

End Class
End Namespace
