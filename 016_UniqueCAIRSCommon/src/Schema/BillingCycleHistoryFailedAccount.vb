' Describes the BillingCycleHistoryFailedAccount table, which records for each account why a
' billing cycle run did not bill it. Like the other billing schemas, its enum members become
' DBField columns that DBFields caches and Fn looks up. Rows hang off BillingCycleHistory through
' a cascading foreign key. GetChanges maps one renamed column so older databases can be matched to
' the current name.
Imports Unique.Utilities

Namespace Schema
Public Class BillingCycleHistoryFailedAccount
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

    '''<summary>Keeps track of errors creating bills for accounts.</summary>
    Public Const TblName As String = "BillingCycleHistoryFailedAccount"
    Public Enum Fields
        BillingCycleHistoryGUID
        BillingAccountGUID
        Status
        Error_Message
        Technical_Details
    End Enum

    ''' <summary>
    ''' Uses the same action classes as BillingCycleHistory.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim mprops As New Meta.DBSchema.MetaSchemaProperties
        With mprops
            .ActionClass.Add("BillingAccount")
            .ActionClass.Add(BillingCycleHistory.TblName)
        End With
        Return mprops
    End Function

    ''' <summary>
    ''' Maps the old Additional_Information column to Technical_Details. Renaming that enum member
    ''' again would need another entry here.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim chgItems As New List(Of Utility.ChangeSchemaItem)
        chgItems.Add(Utility.ChangeSchemaItem.RenamedField("Additional_Information", Fields.Technical_Details.ToString(), New DateTime(2012, 1, 27)))
        Return chgItems
    End Function

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Status here is free text of up to 25 characters, not the Byte-coded
    ''' BillingCycleHistory.Status, so it holds labels such as those in its description.
    ''' Error_Message and Technical_Details pass no length and take DBField's default.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        Me.m_DbFields = New DBFieldCollection
        Me.m_DbFields.Add(New DBField(TableName, Fields.BillingCycleHistoryGUID.ToString, True, GetType(System.Guid)))
        Me.m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.Manual, , , , "The account that failed to be billed."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, False, GetType(String), 25, DbFieldDefault.Manual, , , , "Indicates what the status was for the account.  Failed, Unassigned, Closed, Suspended, etc."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Error_Message.ToString, False, GetType(String), , DbFieldDefault.Manual, , , , "The error message that occurred that caused the failure."))
        Me.m_DbFields.Add(New DBField(TableName, Fields.Technical_Details.ToString, False, GetType(String), , DbFieldDefault.Manual, , , , "Technical details related to the error that may help a software developer figure out why the failure occurred.  This is useful for support purposes."))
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
    ''' The constraint is unique on cycle plus account, so each account has at most one row per
    ''' cycle. A second failure for the same account in the same cycle must update that row rather
    ''' than insert a new one.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim ConstraintArgs As New ADOMod.BuildConstraintArgs
        ConstraintArgs.Table = dsNew.Tables(TableName)
        ConstraintArgs.SetFieldsToIndex({Fn(Fields.BillingCycleHistoryGUID, False), _
                                         Fn(Fields.BillingAccountGUID, False)})
        ConstraintArgs.FileGroup = "Billing"
        ADOMod.CreateUNIQUEConstraint(ConstraintArgs)
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Only the cycle link gets a foreign key. Its cascade removes an account's failure rows
        ' when their cycle row is deleted, and BillingAccountGUID is not keyed here.
        BillingCycleHistory.RelateToGUID(dsNew, TableName, Fn(Fields.BillingCycleHistoryGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Adds no indexes, so the unique constraint on the two GUIDs is the only key this table
    ''' creates.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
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
            Return "Keeps track of errors creating bills for accounts."
        End Get
    End Property
    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return True
        End Get
    End Property

End Class
End Namespace
