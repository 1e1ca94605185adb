' Defines the BillingImportedCallRebilled table, which links a rebilled call record to the billing
' run it was rebilled in. The schema manager reads the column list through DBFields, which builds
' the list once on first access. It then asks for the unique constraint, the foreign key to
' BillingPeriodRun and the index, each against a DataSet that already holds this table. Column
' names come from Fn, so every constraint and index refers to the same enum-derived names.
Imports Unique.Meta.DBSchema
Imports Unique.Meta.DBSchema.ADOMetaSchemaAPI
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod


Namespace Schema

  Public Class BillingImportedCallRebilled
    Implements IClsDatabaseSchema, IClsDataDefinition

    ''' <summary>Fields in this schema definition.</summary>
    Public Enum Fields
      BillingPeriodImportedCallGUID ' The c9_call_bill_info that is being rebilled due to change under dynamic billing.
      BillingRunGUID ' Points to the billing run when the call was rebilled.
    End Enum ' BillingImportedCallReBilled
    Public Const TblName As String = "BillingImportedCallRebilled"

#Region " SchemaManager Interface "

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim Props As New MetaSchemaProperties
      Props.ActionClass.Add("ActiveCalls")
      Return Props
    End Function

    ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property

    ''' <summary>
    ''' Builds a new collection each time it is called and stores it in m_DbFields as well as
    ''' returning it. DBFields calls it only while m_DbFields is Nothing, so the list is built once
    ''' per instance.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.BillingPeriodImportedCallGUID.ToString, True, GetType(Guid), , , , , , "The call that was rebilled under dymanic billing."))
      m_DbFields.Add(New DBField(TableName, Fields.BillingRunGUID.ToString, True, GetType(Guid), , , , , , "The billing run that the call was rebilled in."))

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

      ' One row per call: a call already recorded as rebilled cannot be added again for a second
      ' run.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BillingPeriodImportedCallGUID)})

    End Sub

    Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' Cascade on both delete and update, so removing or rekeying a billing run also removes or
      ' updates the rows that point at it.
      BillingPeriodRun.RelateToGUID(dsNew, TableName, Fn(Fields.BillingRunGUID), Rule.Cascade, Rule.Cascade)

    End Sub

    Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

      ' Not unique because one run can rebill many calls; it supports finding every call rebilled
      ' in a given run.
      ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.BillingRunGUID)})

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return Me.DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Here the name is the enum text itself rather than the field's PermName, as used by the other
    ''' schema classes in this document; for example, Fn(Fields.BillingRunGUID, True) gives
    ''' BillingImportedCallRebilled.BillingRunGUID.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim FieldName As String = WhichField.ToString
        If IncludeTableInName = True Then FieldName = TableName & "." & FieldName
        Return FieldName
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Tracks billed calls that needed to be rebilled so the charge could be transferred to the correct account."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
      Get
        Return True
      End Get
    End Property
#End Region ' SchemaManager Interface

  End Class ' BillingImportedCallRebilled
End Namespace ' Unique.CAIRS.Common.Schema
