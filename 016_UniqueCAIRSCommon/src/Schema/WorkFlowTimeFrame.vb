' Describes a table of the time frames that belong to a work flow, with at most one row for each
' pair of work flow and time frame value. The column list is built on first use of DBFields and
' cached, and Fn, DBFieldItem and SQLJoin resolve column names through it by the name of a Fields
' member. The DataSet hooks add a cascading foreign key to the work flow, plus unique constraints
' on GUID and on the work flow and time frame pair; no indexes are created. The shared helper
' RelateToWorkFlowGUIDAndTimeFrame lets another table reference that pair as a two-column key.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Public Class WorkFlowTimeFrame
    Implements IClsDatabaseSchema, IClsDataDefinition

    #Region " Schema Table Definition "
    'All schema objects should Implement IClsDatabaseSchema and IClsDataDefinition
    #Region " Use Shared Fields as Default "
    '*****Start Default Set of Fields****

    #Region " Default Fields "
    Public Shared ReadOnly Property TblName() As String
        Get
            Return "WorkFlowTimeFrame"
        End Get
    End Property

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0))
        ' The WorkFlowGUID column defaults to a new GUID and carries its relationship to
        ' WorkFlowMain.
        m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.MakeGuid, WorkFlowMain.GUIDRelationship(Nothing)))

        ' Stored as a Byte, so a time frame value must lie in 0 to 255; it defaults to zero.
        m_DbFields.Add(New DBField(TableName, Fields.Time_Frame.ToString, True, GetType(Byte), 0, DbFieldDefault.MakeZero, Nothing,,, "Provides the current Time Frame for the Work Flow selected."))

        Return m_DbFields
    End Function

    'Needed by DBAdapters
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Built once, on first access; later lookups reuse the cached collection.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    'Needed by DBAdapters
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' With cascading delete and update, removing or rekeying a work flow removes or rekeys its
        ' time frame rows in the DataSet.
        WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(Fields.WorkFlowGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    'Needed by DBAdapters
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        'Leave empty if there are no indexes to create
    End Sub

    'Needed by DBAdapters
    'Create Constraints
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' For example, work flow A may have time frames 0 and 1, but a second row for A with 1 is
        ' rejected. This uniqueness is what allows the pair to act as the parent key in
        ' RelateToWorkFlowGUIDAndTimeFrame.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.WorkFlowGUID), Fn(Fields.Time_Frame))
    End Sub

    ''' <summary>
    ''' Member names are the column names, since GetFields registers columns by ToString and
    ''' DBFieldItem looks them up by the same string.
    ''' </summary>
    Public Enum Fields
        GUID
        WorkFlowGUID
        Time_Frame
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column's PermName, prefixed with "WorkFlowTimeFrame." when IncludeTableInName is
    ''' True.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim result As String
            result = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                result = TableName & "." & result
            End If
            Return result
        End Get
    End Property
    ''' <summary>
    ''' Joins the qualified column name, the operator and the value verbatim, with no spacing or
    ''' quoting added.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    '*****End Default Set of Fields *****
    #End Region
    #End Region
    #End Region

    #Region "Conveniece Functions"
    ''' <summary>
    ''' Creates a temporary instance only to read column names. The child columns and parent columns
    ''' are matched by position in the two arrays, so p_WorkFlowGUIDFieldToRelate pairs with
    ''' WorkFlowGUID and p_TimeFrameFieldToRelate pairs with Time_Frame.
    ''' </summary>
    Friend Shared Sub RelateToWorkFlowGUIDAndTimeFrame(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_WorkFlowGUIDFieldToRelate As String, ByVal p_TimeFrameFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim WorkFlowTimeFrame1 As New WorkFlowTimeFrame
        Unique.Utilities.ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, WorkFlowTimeFrame1.TableName, _
            New String() {p_WorkFlowGUIDFieldToRelate, p_TimeFrameFieldToRelate}, New String() {WorkFlowTimeFrame1.Fn(WorkFlowTimeFrame.Fields.WorkFlowGUID), WorkFlowTimeFrame1.Fn(WorkFlowTimeFrame.Fields.Time_Frame)}, _
            DeleteRule, "", UpdateRule)
    End Sub
    #End Region

    #Region "IClsDataDefinition Interface"
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
    Public ReadOnly Property Description() As String
        Get
            Return "Provides a connection relating Work Flow to Time Frame"
        End Get
    End Property
    #End Region

    ''' <summary>
    ''' Tags the table with the WorkOrder action class.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim toReturn As New MetaSchemaProperties
        toReturn.ActionClass.Add("WorkOrder")
        Return toReturn
    End Function
End Class
End Namespace
