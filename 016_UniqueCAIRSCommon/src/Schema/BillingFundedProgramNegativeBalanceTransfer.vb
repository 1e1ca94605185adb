Imports ADODB
Imports System.Guid
Imports Unique.Utilities

Namespace Schema

Partial Public Class BillingFundedProgramNegativeBalanceTransfer
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Table Properties "

  ''' <summary>
  ''' Member names are the column names through ToString, so renaming a member renames its column.
  ''' </summary>
  Public Enum Fields

    GUID

    'Date that the cost was transferred
    Date_of_Transfer

    'The record that the transfer is negative against
    BillingAccountGUID

    'The total cost transferred to the default account.
    Transferred_Cost

    'If the cost was in foreign currency, this is the transferred cost as foreign currency.
    Foreign_Currency_Transferred_Cost

    Status

  End Enum

  ''' <summary>
  ''' These values are stored in the Byte Status column, so any value must stay within 0 to 255. The
  ''' Status dropdown is built from this enum, so a new member also shows up there.
  ''' </summary>
  Public Enum NegativeBalanceStatus
    Unresolved = 0
    Resolved = 1
  End Enum

  ''' <summary>
  ''' Returns the meta properties for the class.
  ''' </summary>
  Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

    Dim objPropertiesToReturn As New Unique.Meta.DBSchema.MetaSchemaProperties

    With objPropertiesToReturn

      .ActionClass.Add("BillingAccount")

    End With

    Return objPropertiesToReturn

  End Function

  ''' <summary>
  ''' Returns the table name for the class.
  ''' </summary>
  Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property


  ''' <summary>
  ''' Returns the field definitions for the class.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.DefaultNewGUID))

    m_DbFields.Add(New DBField(TableName, Fields.Date_of_Transfer.ToString, True, GetType(DateTime), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The date that this cost was transferred."))

    ' This GUID is related twice: through GUIDRelationship here, and through a cascading foreign
    ' key in CreateForeignKeyConstraints.
    m_DbFields.Add(New DBField(TableName, Fields.BillingAccountGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault, BillingAccount.GUIDRelationship(True, "Transfer Account"), , DBField.SqlAggregateType.None, "The account that owes the transferred cost."))

    ' Decimal keeps money amounts exact in base ten. For example, 0.1 plus 0.2 gives exactly 0.3,
    ' with no binary rounding.
    m_DbFields.Add(New DBField(TableName, Fields.Transferred_Cost.ToString, True, GetType(Decimal), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The total cost transferred to the default account."))

    m_DbFields.Add(New DBField(TableName, Fields.Foreign_Currency_Transferred_Cost.ToString, False, GetType(Decimal), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "If the cost was in foreign currency, this is the transferred cost as foreign currency."))

    m_DbFields.Add(New DBField(TableName, Fields.Status.ToString, True, GetType(Byte), 0, DbFieldDefault.NoDefault, , , DBField.SqlAggregateType.None, "The status of this transfer.  If the transfer has been resolved, then the account has paid back the amount owed.", , New DBField.EnumDropdownManagerClass(Of NegativeBalanceStatus)()))

    Return m_DbFields

  End Function

  ''' <summary>
  ''' Returns the field definitions for the table.
  ''' </summary>
  Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get

      If m_DbFields Is Nothing Then m_DbFields = GetFields()

      Return m_DbFields

    End Get
  End Property


  ''' <summary>
  ''' Creates UNIQUE constraints - new artificial key and base key constraints.
  ''' </summary>
  Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})

  End Sub

  ''' <summary>
  ''' Creates Foreign Key Constraints for the table.
  ''' </summary>
  Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    ' Both rules cascade. Deleting a billing account deletes its transfers, and a changed account
    ' GUID is carried into them.
    BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BillingAccountGUID), Rule.Cascade, Rule.Cascade)

  End Sub


  ''' <summary>
  ''' Creates nonunique indexes for the table.
  ''' </summary>
  Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    ' These are two separate single-column indexes, one for lookups by account and one for lookups
    ' by transfer date.
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.BillingAccountGUID)})


    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), {Fn(Fields.Date_of_Transfer)})

  End Sub

#End Region

#Region " Code Generated Functions "

#Region " Field Enumeration "


  Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString)
    End Get
  End Property

  Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get

      Dim strField As String = WhichField.ToString

      If IncludeTableInName Then strField = Me.TableName & "." & strField

      Return strField

    End Get
  End Property

#End Region

  Public ReadOnly Property Description() As String
    Get
      Return "Enter table description"
    End Get
  End Property

#End Region

  Public ReadOnly Property VisibleToUser() As Boolean
    Get
      Return True
    End Get
  End Property

End Class

End Namespace
