' Defines the LatePaymentActionHistory table, a log with one row for each late payment action
' applied to a billing account and the time it happened. Rows are keyed by a GUID that defaults to
' a new value, and they point to LatePaymentActions and BillingAccount. Fn and SQLJoin read column
' names through the DBField objects, so their first use triggers the lazy build of DBFields.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
  Public Class LatePaymentActionHistory
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Enum Fields
      GUID
      LatePaymentActionGUID ' For referring to the action which was taken against the subscriber
      BillingAccountGUID ' The bill account which had the action performed.
      Action_Date ' The date/time stamp that the action was taken.
    End Enum ' LatePaymentActionHistory
    Public Const TblName As String = "LatePaymentActionHistory"

#Region " SchemaManager Interface "

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
      Props.ActionClass.Add("BillingAccount")
      Props.ActionClass.Add("BillingCycleHistory")
      Return Props
    End Function

    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' The key column gets DbFieldDefault.NewGuid, so an inserted row that gives no GUID still
      ' receives one; CreateTableConstraints makes this column unique.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
      ' This is the only column here passed False, which matches its description: a row with no
      ' action records that the account was set back to Current.
      m_DbFields.Add(New DBField(TableName, Fields.LatePaymentActionGUID.ToString, False, GetType(Guid), , , , , , "The associated late payment action.  If Null, then the account has been set as Current after paying the overdue balance."))
      m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), , , , , , "The related account that the action was taken on."))
      m_DbFields.Add(New DBField(TableName, Fields.Action_Date.ToString, True, GetType(Date), , , , , , "The date that the action was taken."))

      Return m_DbFields

    End Function

    ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then m_DbFields = GetFields()
        Return m_DbFields
      End Get
    End Property
    Dim m_DbFields As DBFieldCollection

    Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
    End Sub

    Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Uses the default Rule.None for both rules, so changes to an action do not cascade into
      ' history rows. Only the billing account link below cascades, so deleting an account also
      ' removes its history.
      LatePaymentActions.RelateToGuid(dsNew, TableName, Fn(Fields.LatePaymentActionGUID))
      BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ' Each of the three columns gets its own index, for lookups by action, by account or by
      ' date.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.LatePaymentActionGUID)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingAccountGUID)})
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Action_Date)})
    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Goes through the default property, so the returned name is the DBField's PermName and
        ' not the enum text.
        Dim FieldName As String = Me(WhichField).PermName
        If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
      ' Joins the three parts with no added spacing, so the operator must carry its own. For
      ' example, SQLJoin(Fields.Action_Date, " >= ", "@From") gives the table-qualified
      ' Action_Date name followed by >= @From. Value is inserted exactly as given.
      Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description() As String
      Get
        Return "History of all late payment actions taken on an account."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property
#End Region ' SchemaManager Interface

  End Class ' LatePaymentActionHistory
End Namespace ' Unique.CAIRS.Common.Schema
