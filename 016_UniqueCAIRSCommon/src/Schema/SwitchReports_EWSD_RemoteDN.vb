' Describes the table that stores Remote DN rows (NPA, DN, DEST) parsed from SDNDAT switch
' reports, with SwitchGUID marking which switch each row belongs to. The Fields enum names every
' column. DBFields builds the matching DBField list on first use, and DBFieldItem, Fn and SQLJoin
' turn an enum member into a field object or column name through that list. The dataset hooks add
' no table constraints or indexes; they only relate SwitchGUID to the switch with cascading rules.
Imports Unique.Utilities
Namespace Schema
Partial Public Class SwitchReports_EWSD_RemoteDN
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call, tagged with the single action class
    ''' SwitchSyncProject.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ResultMetaProp As New Meta.DBSchema.MetaSchemaProperties
        ResultMetaProp.ActionClass.Add("SwitchSyncProject")
        Return ResultMetaProp
    End Function
#Region "form field definitions"
    ''' <summary>
    ''' Member names double as column names: GetFields registers each column under Fields.X.ToString
    ''' and DBFieldItem looks it up the same way, so a member added here needs a matching DBField
    ''' entry.
    ''' </summary>
    Public Enum Fields
        SwitchGUID
        NPA
        DN
        DEST
    End Enum

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

#Region "attributes"
    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection as a side effect; it is reached only through
    ''' DBFields, which calls it while the cached collection is Nothing.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , , , , , "Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.NPA.ToString, False, GetType(String), , , , , , "NPA Field from Remote DN view from a SDNDAT report", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.DN.ToString, False, GetType(String), , , , , , "DN Field from Remote DN view from a SDNDAT report", , , , , ))
        m_DbFields.Add(New DBField(TableName, Fields.DEST.ToString, False, GetType(String), , , , , , "DEST Field from Remote DN view from a SDNDAT report", , , , , ))
        Return m_DbFields
    End Function
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#Region "form constraint"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    End Sub

    Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rule arguments are Rule.Cascade, and the column passed is the bare name from Fn,
        ' not the table-qualified one.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)
    End Sub
#End Region
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Example: Fn(Fields.DN) returns the DN field's PermName alone, while Fn(Fields.DN, True)
    ''' returns TableName, a dot, then that PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strFN As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then strFN = TableName & "." & strFN
            Return strFN
        End Get
    End Property
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Returns the table-qualified column, then Operator, then Value unchanged. Value must already
        ' be a valid SQL operand.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "This table holds the parsed out REMOTE DN view from a SDNDAT switch report."
        End Get
    End Property
#End Region
#End Region
End Class
End Namespace
