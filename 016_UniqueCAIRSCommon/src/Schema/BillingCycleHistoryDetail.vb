' Describes the BillingCycleHistoryDetail link table, which pairs a billing cycle run with each
' bill it produced. It follows the same pattern as BillingCycleHistory: enum members become
' DBField columns, DBFields caches them, and Fn and SQLJoin read names from that cache. The
' constraint methods make each pair unique and cascade both foreign keys, and CreateIndexes gives
' each column its own index.
Imports Unique.Utilities

Namespace Schema
Public Class BillingCycleHistoryDetail
    Implements IClsDatabaseSchema, IClsDataDefinition

    '''<summary>Allows the system to show which bills ran for a specific billing cycle history record.</summary>
    Public Const TblName As String = "BillingCycleHistoryDetail"
    Public Enum Fields
        BillingCycleHistoryGUID
        BilledHistoryGUID
    End Enum

    ''' <summary>
    ''' Ties this table to the same action classes as BillingCycleHistory, not to its own table
    ''' name.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mprops As New Meta.DBSchema.MetaSchemaProperties
        With mprops
            .ActionClass.Add("BillingAccount")
            .ActionClass.Add(BillingCycleHistory.TblName)
        End With
        Return mprops
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Both columns are GUIDs that become foreign keys once CreateForeignKeyConstraints has run.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Me.m_DbFields = New DBFieldCollection
        Me.m_DbFields.Add(New DBField(TableName, Fields.BillingCycleHistoryGUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.Manual, , , , "Relationship to the billing cycle."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.BilledHistoryGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Manual, , , , "Relationship to the bill that was run."))
        Return Me.m_DbFields
    End Function

    Private m_DbFields As DBFieldCollection
    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If Me.m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
            Return Me.m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' The constraint is unique on the pair, so a given bill is recorded at most once per cycle,
    ''' while one cycle can still list many bills.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim ConstraintArgs As New ADOMod.BuildConstraintArgs
        ConstraintArgs.Table = dsNew.Tables(TableName)
        ConstraintArgs.SetFieldsToIndex({Fn(Fields.BillingCycleHistoryGUID, False), _
                                         Fn(Fields.BilledHistoryGUID, False)})
        ConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(ConstraintArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both keys cascade on delete and update, so deleting either the bill row or the cycle row
        ' deletes the link row.
        BilledHistory.RelateToBilledHistoryGUID(dsNew, TableName, Fn(Fields.BilledHistoryGUID, False), Rule.Cascade, Rule.Cascade)
        BillingCycleHistory.RelateToGUID(dsNew, TableName, Fn(Fields.BillingCycleHistoryGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' The unique constraint covers the two columns together. These separate indexes let a lookup
    ''' start from either a bill or a cycle alone.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BilledHistoryGUID, False)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BillingCycleHistoryGUID, False)})
    End Sub

    'Allows access to a specific field by name.
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property
    'Returns the FieldNames
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim FieldName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
            Return FieldName
        End Get
    End Property

    ''' <summary>
    ''' Helper to build a join statement.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function


    Public ReadOnly Property Description As String
        Get
            Return "Allows the system to show which bills ran for a specific billing cycle history record."
        End Get
    End Property
    ''' <summary>
    ''' Hidden from users, unlike BillingCycleHistory.
    ''' </summary>
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property
End Class
End Namespace
