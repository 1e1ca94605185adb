' Describes one summary table of projects: its six columns, unique constraints on its GUID and on
' the project name, and metadata that links it to two billing action classes. Column names are
' resolved lazily. Each Fields member's name is looked up in DBFields, which GetFields builds on
' first access, and Fn returns the stored PermName. Other tables attach to this one through
' RelateToGuid, which points a foreign key at its GUID column.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class UFSummaryProject
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition

#Region "Meta Properties"
    ''' <summary>
    ''' Project_Name is resolved through Fn, so building these properties also builds the field
    ''' collection if that has not happened yet.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p = New MetaSchemaProperties
        p.ActionClass.Add("BillingAccount")
        p.ActionClass.Add("BilledAssignmentAccount")
        p.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Project_Name))

        Return p
    End Function
#End Region


#Region "Table Definition"
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
#Region "Field Definition"
    ''' <summary>
    ''' Each entry is keyed by a Fields member's name, so every enum member needs a matching Add
    ''' here, or DBFieldItem lookups for it find no field.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Project_Name.ToString, True, GetType(String), 100, DbFieldDefault.DeveloperSpecified, , , , "Project Name."))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Record.ToString, True, GetType(Integer), , DbFieldDefault.DeveloperSpecified, , , , "Total Count"))
        m_DbFields.Add(New DBField(TableName, Fields.Total_Cost.ToString, True, GetType(Decimal), , DbFieldDefault.DeveloperSpecified, , , , "Total Cost"))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_To_Date_Range_From.ToString, True, GetType(DateTime), , DbFieldDefault.DeveloperSpecified, , , , ""))
        m_DbFields.Add(New DBField(TableName, Fields.Bill_To_Date_Range_To.ToString, True, GetType(DateTime), , DbFieldDefault.DeveloperSpecified, , , , ""))


        Return m_DbFields
    End Function
#End Region

    ''' <summary>
    ''' GetFields runs only on the first read, while m_DbFields is still Nothing, and later reads
    ''' return that same collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property
#End Region

#Region "Methods"
#Region "Create Constraints"
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' GUID and Project_Name each get their own single-column unique constraint, so no two rows
        ' may share a project name. dsNew.Tables(TableName) gives Nothing when the data set lacks
        ' the table, so the table must already be in dsNew.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Project_Name)})
    End Sub
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
    End Sub
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub
#End Region
#End Region

#Region "Fields"

    Public Enum Fields
        GUID
        Project_Name
        Total_Record
        Total_Cost
        Bill_To_Date_Range_From
        Bill_To_Date_Range_To
    End Enum
#End Region

#Region "Public Functions and Subs"
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' The lookup uses the enum member's name, for example Fields.Total_Cost is found under
            ' "Total_Cost".
            Return DBFields(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' With IncludeTableInName True, the result is TableName, a dot, then the field's PermName,
    ''' which is the qualified form SQLJoin uses.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim s As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                s = TableName & "." & s
            End If
            Return s
        End Get
    End Property
    ''' <summary>
    ''' No spaces are inserted, so the qualified column, Operator and Value are joined exactly as
    ''' given.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Dim JoinString As String
        ' Value is appended unquoted after Operator, so it must already be valid SQL text.
        JoinString = Fn(WhichField, True) & [Operator] & Value

        Return JoinString
    End Function
#End Region

#Region "Description"

    Public ReadOnly Property Description() As String
        Get
            Return "Project for UF Summary"
        End Get
    End Property
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

#Region "Relationship Helpers"

    ''' <summary>
    ''' The method is Shared, so callers need no instance. It creates a temporary UFSummaryProject
    ''' only to read TableName and the GUID column name, then has ADOMod relate p_FieldToRelate in
    ''' p_TableToRelate to that GUID. Both rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String,
                                   Optional ByVal DeleteRule As Rule = Rule.None, Optional ByVal UpdateRule As Rule = Rule.None)
        Dim this As New UFSummaryProject
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, this.TableName, p_FieldToRelate, this.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub

#End Region

End Class

End Namespace
