' Describes the HelpCategory table, a GUID key and a CategoryName string, to the schema
' interfaces. The column collection is created on first use of DBFields and shared by DBFieldItem
' and Fn, which map a Fields member to its PermName. A unique constraint on GUID is added; no
' foreign keys or indexes are declared here. Other tables reference this one through RelateToGUID.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema
Public Class HelpCategory
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProp As New Meta.DBSchema.MetaSchemaProperties
        oProp.ActionClass.Add("Subscribers")
        Return oProp
    End Function

    Public Shared ReadOnly Property TblName As String
        Get
            Return "HelpCategory"
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared TblName, so the instance name and the shared name cannot diverge.
    ''' </summary>
    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Enum Fields
        GUID
        CategoryName

    End Enum

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        ' The enum member name doubles as the collection key, which keeps GetFields and
        ' DBFieldItem in step.
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.CategoryName.ToString, True, GetType(String), , DbFieldDefault.Empty, , , , ""))

        Return m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                ' Only the first read builds the collection; GetFields also assigns m_DbFields
                ' itself.
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Looks the table up in dsNew by TableName, so the DataSet must already contain a
        ' HelpCategory table.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
        ' The GUID column name comes from a new instance's Fn, so a change to that field's
        ' PermName carries through to every foreign key built here.
        Dim oRep As New HelpCategory
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oRep.TableName, p_GUIDFieldToRelate, oRep.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the looked-up field's PermName, with "HelpCategory." in front when
            ' IncludeTableInName is True.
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
            Return "Contains categories for help links in Subscriber Portal"
        End Get
    End Property
End Class
End Namespace
