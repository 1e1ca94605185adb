' Two queries read the billed recurring history view using one SQL shape defined in the
' MustInherit base. The query selects rows for one billed assignment whose Install_Date is on or
' before an end date. It drops rows where Delete_Date equals Last_Bill_Date and sorts by GUID,
' newest Last_Bill_Date first. The account-management variant adds a filter on
' BilledAssignmentAccountGUID, and the direct variant does not. ConfigureBuilder records the
' position of each parameter; each subclass's LoadAll writes its values into those positions and
' then calls LoadAll_DoLoad.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema.BillingAccount
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.View.EquipmentServiceBilledRecurringHistory

Namespace Helpers.DAOCore.Billing

    Public MustInherit Class CmdBillableItemRecurringHistoryBase
        Inherits BaseManagedQuery(Of DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)

        ''' <summary>
        ''' Parameter indexes captured in ConfigureBuilder and used later to set values before
        ''' execution.
        ''' </summary>
        Protected m_posBilledAssnGuid As Integer
        Protected m_posEndDate As Integer
        ''' <summary>
        ''' Nullable because the account-management parameter exists only when UseAccountManagement
        ''' is True; otherwise it stays Nothing.
        ''' </summary>
        Protected m_posAcctManagementGuid As Integer?

        ''' <summary>
        ''' ConfigureBuilder reads this value to decide whether the BilledAssignmentAccountGUID
        ''' filter and its parameter are added.
        ''' </summary>
        Public MustOverride ReadOnly Property UseAccountManagement As Boolean

        Public Sub New()
            MyBase.New()
            Me.InitProperties()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
            Me.InitProperties()
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            Me.New(New ArgsBaseDataCommand() With {.Connection = cnx})
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            Me.New(New ArgsBaseDataCommand() With {.DAOManager = manager})
        End Sub

        Protected Overrides Sub InitProperties()
            MyBase.InitProperties()
            Me.InitCommand()
        End Sub

        Protected Overrides Sub ConfigureBuilder(sqlBuilder As ICommandBuilder)
            sqlBuilder.AddSelectClause()
            sqlBuilder.AddFieldsForSelectClause(QueryInfo.SelectClauseDefaultList)

            sqlBuilder.AddFromClause()
            sqlBuilder.AddRawSQLText(Me.TableOrViewName)

            sqlBuilder.AddWhereClause()
            ' Guid.Empty and DateTime.Now here only fix the parameter type. The subclasses'
            ' SetParameterValues overwrite them through the recorded index.
            Me.m_posBilledAssnGuid = sqlBuilder.AddSQLExpression("BilledAssignmentGUID", "=", System.Guid.Empty, DbType.Guid).Value
            sqlBuilder.AddAndClause()
            ' The comparison is <=, so items installed on the end date itself are included.
            Me.m_posEndDate = sqlBuilder.AddSQLExpression("Install_Date", "<=", DateTime.Now, DbType.Date).Value

            If UseAccountManagement Then
                sqlBuilder.AddAndClause()
                Me.m_posAcctManagementGuid = sqlBuilder.AddSQLExpression("BilledAssignmentAccountGUID", "=", Guid.Empty, DbType.Guid).Value
            End If
            sqlBuilder.AddAndClause()
            ' The parenthesized group keeps a row when Delete_Date differs from Last_Bill_Date or
            ' when either is NULL. The NULL branches are needed because in SQL a <> comparison
            ' with NULL is not true and would otherwise drop the row.
            sqlBuilder.AddRawSQLText("(")
            sqlBuilder.AddCompareFieldExpression("Delete_Date", "<>", "Last_Bill_Date")
            sqlBuilder.AddOrClause()
            sqlBuilder.AddSQLNullExpression("Delete_Date", " IS ")
            sqlBuilder.AddOrClause()
            sqlBuilder.AddSQLNullExpression("Last_Bill_Date", " IS ")
            sqlBuilder.AddRawSQLText(")")

            ' Within each GUID, the row with the latest Last_Bill_Date comes first.
            Dim sortList As New List(Of SortItem)
            sortList.Add(New SortItem("GUID"))
            sortList.Add(New SortItem("Last_Bill_Date", SortItem.SortDirection.Descending))
            sqlBuilder.AddOrderByFromSortList(sortList)
        End Sub


        ''' <summary>
        ''' Runs the command with whatever parameter values were last set, so a subclass must set
        ''' them first. The reader is disposed when the Using block exits after LoadAllRecords
        ''' returns.
        ''' </summary>
        Protected Function LoadAll_DoLoad() As IEnumerable(Of DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)
            Using dataReader As DbDataReader = Me.ExecuteReader()
                Me.InitTransferHelper(dataReader)
                Return Me.TransferHelper.LoadAllRecords
            End Using
        End Function
    End Class

    ''' <summary>
    ''' Account-management variant whose results are also limited to one
    ''' BilledAssignmentAccountGUID.
    ''' </summary>
    Public Class CmdAccountManagementBillableItemRecurringHistory
        Inherits CmdBillableItemRecurringHistoryBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
        End Sub

        Public Overrides ReadOnly Property UseAccountManagement As Boolean
            Get
                Return True
            End Get
        End Property

        Private Sub SetParameterValues(billedAssnGuid As Guid, billingEndDate As Date, accountManagementGuid As Guid)
            Me.m_dbCommand.Parameters(m_posBilledAssnGuid).Value = billedAssnGuid
            Me.m_dbCommand.Parameters(m_posEndDate).Value = billingEndDate
            ' .Value is always present here, because this class returns True from
            ' UseAccountManagement and the parameter is therefore added.
            Me.m_dbCommand.Parameters(m_posAcctManagementGuid.Value).Value = accountManagementGuid
        End Sub

        Public Function LoadAll(billedAssnGuid As Guid, billingEndDate As Date, accountManagementGuid As Guid) As IEnumerable(Of DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)
            SetParameterValues(billedAssnGuid, billingEndDate, accountManagementGuid)
            Return LoadAll_DoLoad()
        End Function
    End Class

    ''' <summary>
    ''' Direct variant that only needs the billed assignment and end date, since no account filter
    ''' is built.
    ''' </summary>
    Public Class CmdDirectBillableItemRecurringHistory
        Inherits CmdBillableItemRecurringHistoryBase

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub New(e As ArgsBaseDataCommand)
            MyBase.New(e)
        End Sub

        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
        End Sub

        Public Overrides ReadOnly Property UseAccountManagement As Boolean
            Get
                Return False
            End Get
        End Property

        Private Sub SetParameterValues(billedAssnGuid As Guid, billingEndDate As Date)
            Me.m_dbCommand.Parameters(m_posBilledAssnGuid).Value = billedAssnGuid
            Me.m_dbCommand.Parameters(m_posEndDate).Value = billingEndDate
        End Sub

        Public Function LoadAll(billedAssnGuid As Guid, billingEndDate As Date) As IEnumerable(Of DTO.View.EquipmentServiceBilledRecurringHistory.DTOBasic)
            SetParameterValues(billedAssnGuid, billingEndDate)
            Return LoadAll_DoLoad()
        End Function
    End Class
End Namespace
