' A reusable query that loads one EquipmentServiceBilledRecurring row for a given assigned item
' and billing account. The fiscal year is checked only when the account's type is Official.
' ConfigureBuilder lays out SELECT TOP 1 with three inner joins and records the parameter
' positions it creates. TryLoadFirst then writes the caller's values into those positions on
' m_dbCommand and reads at most one row. ForceLoadFirst and the one-argument TryLoadFirst both
' wrap the ByRef overload.
Imports Unique.DTO.Table
Imports Unique.CoreBase
Imports Unique.CoreBase.Exceptions

Namespace Helpers.DAOCore.Billing.BO

Public Class GetFirstBilledRecurringChargeByItemAccountAndFY
  Inherits Root.DAOCore.DAODataCommand.BaseManagedQuery(Of EquipmentServiceBilledRecurring.DTOBasic)

  Public Sub New()
    MyBase.New()
  End Sub

  Public Sub New(e As Root.DAOCore.DAODataCommand.ArgsBaseDataCommand)
    MyBase.New(e, Nothing)
  End Sub

  Public Sub New(cnx As Root.DAOCore.IConnectionManager)
    MyBase.New(cnx, Nothing)
  End Sub

  ''' <summary>
  ''' Wraps the manager in a fresh ArgsBaseDataCommand so it can reuse the argument-based base
  ''' constructor.
  ''' </summary>
  Public Sub New(manager As Root.DAOCore.IDAOManager)
    MyBase.New(New Root.DAOCore.DAODataCommand.ArgsBaseDataCommand With {.DAOManager = manager}, Nothing)
  End Sub

  Protected Overrides Sub InitProperties()
    MyBase.InitProperties()
    MyBase.InitCommand()
  End Sub

  Protected Overrides Sub ConfigureBuilder(sqlBuilder As Root.DAOCore.ICommandBuilder)
    sqlBuilder.AddSelectClause()
    ' TOP 1 combined with OrderByDefaultList decides which row counts as first.
    sqlBuilder.AddTopClause(1)
    sqlBuilder.AddFieldsForSelectClause(MyBase.QueryInfo.SelectClauseDefaultList)

    ConfigureBuilder_AddFrom(sqlBuilder)
    ConfigureBuilder_AddWhere(sqlBuilder)
    sqlBuilder.AddOrderByFromSortList(MyBase.QueryInfo.OrderByDefaultList)
  End Sub

  Private Sub ConfigureBuilder_AddFrom(sqlBuilder As Root.DAOCore.ICommandBuilder)
    sqlBuilder.AddFromClause()

    ' Joins the main table to the assigned item and to BilledHistory, then BilledHistory to
    ' BillingAccount, so item, fiscal year and account can all be tested.
    sqlBuilder.AddInnerJoin(TableOrViewName(), "EquipmentServiceAssignedItemGUID", "EquipmentServiceAssignedItem", "GUID", True, Nothing, False)
    sqlBuilder.AddInnerJoin(TableOrViewName(), "BilledHistoryGUID", "BilledHistory", "GUID", False, Nothing, False)
    sqlBuilder.AddInnerJoin("BilledHistory", "BillingAccountGUID", "BillingAccount", "GUID", False, Nothing, False)
  End Sub

  ''' <summary>
  ''' Indexes into m_dbCommand.Parameters, recorded while the WHERE clause is built and written to
  ''' by TryLoadFirst on every call.
  ''' </summary>
  Private Property PosAccountGuid As Integer
  Private Property PosItemGuid As Integer

  Private Property PosFiscalYear As Integer

  Private Sub ConfigureBuilder_AddWhere(sqlBuilder As Root.DAOCore.ICommandBuilder)
    sqlBuilder.AddWhereClause()

    Dim schItem As New EquipmentServiceAssignedItem.SchemaName
    Me.PosItemGuid = sqlBuilder.AddSQLExpression(schItem.FnGUID(True), "=", Guid.Empty, DbType.Guid).Value

    Dim schBA As New BillingAccount.SchemaName
    Dim schTrans As New BilledHistory.SchemaName
    sqlBuilder.AddAndClause()
    ' Parentheses keep the OR from binding with the surrounding ANDs: item AND (type <> Official
    ' OR FiscalYear = value) AND account. So a non-official account matches any fiscal year.
    sqlBuilder.AddRawSQLText("(")
    sqlBuilder.AddSQLExpression(schBA.FnAccountType(False), "<>", BillingAccount.AccountType.Official, DbType.Byte)
    sqlBuilder.AddOrClause()
    Me.PosFiscalYear = sqlBuilder.AddSQLExpression(schTrans.FnFiscalYear(True), "=", String.Empty, DbType.String).Value
    sqlBuilder.AddRawSQLText(")")

    sqlBuilder.AddAndClause()
    Me.PosAccountGuid = sqlBuilder.AddSQLExpression(schBA.FnGUID(True), "=", Guid.Empty, DbType.Guid).Value
  End Sub

  Public Function ForceLoadFirst(itemGuid As Guid, accountGuid As Guid, fiscalYear As String) As EquipmentServiceBilledRecurring.DTOBasic
    Dim dto As EquipmentServiceBilledRecurring.DTOBasic = Nothing
    ' Turns a missing row into an ExpectedDataNotFoundException instead of returning Nothing.
    If Not TryLoadFirst(dto, itemGuid, accountGuid, fiscalYear) Then Throw New ExpectedDataNotFoundException(GetType(EquipmentServiceBilledRecurring.DTOBasic))

    Return dto
  End Function

  ''' <summary>
  ''' Returns Nothing when no row matches.
  ''' </summary>
  Public Function TryLoadFirst(itemGuid As Guid, accountGuid As Guid, fiscalYear As String) As EquipmentServiceBilledRecurring.DTOBasic
    Dim dto As EquipmentServiceBilledRecurring.DTOBasic = Nothing
    TryLoadFirst(dto, itemGuid, accountGuid, fiscalYear)

    Return dto
  End Function

  ''' <summary>
  ''' Returns False and leaves dtoToLoad unchanged when the reader has no row. Otherwise it loads
  ''' the first row into dtoToLoad.
  ''' </summary>
  Public Function TryLoadFirst(ByRef dtoToLoad As EquipmentServiceBilledRecurring.DTOBasic, itemGuid As Guid, accountGuid As Guid, fiscalYear As String) As Boolean
    m_dbCommand.Parameters(PosAccountGuid).Value = accountGuid
    m_dbCommand.Parameters(PosItemGuid).Value = itemGuid

    m_dbCommand.Parameters(PosFiscalYear).Value = fiscalYear

    Using rdr = ExecuteReader()
      If Not rdr.Read() Then Return False

      InitTransferHelper(rdr)
      dtoToLoad = TransferHelper.LoadCurrent()

      Return True
    End Using
  End Function


End Class

End Namespace
